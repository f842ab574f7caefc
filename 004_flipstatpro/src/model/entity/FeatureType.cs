/*
 * Names the three features that the callbacks in the service namespace take as their first
 * argument.
 */
namespace flipstatpro.model.entity
{
	public enum FeatureType
	{
		SEARCH,
		CSV_EXPORT,
		XML_EXPORT
	}
}
