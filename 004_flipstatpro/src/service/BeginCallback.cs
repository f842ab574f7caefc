/*
 * Three callback signatures that each take a feature type; the end and progress ones also pass a
 * result code and untyped object data.
 */
using flipstatpro.model.entity;

namespace flipstatpro.service
{
    public delegate void BeginCallback(FeatureType type);
    public delegate void EndCallback(FeatureType type, ResultCode code, object data);
    public delegate void ProgressCallback(FeatureType type, ResultCode code, object data);
    public enum ResultCode
    {
        OK,
        FAILED,
        UPDATED,
        SKIPPED
    }
}
