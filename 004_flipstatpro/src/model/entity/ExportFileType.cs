/*
 * Filter strings in the "description|pattern" form that file dialogs expect.
 */
namespace flipstatpro.model.entity
{
    public class ExportFileType
    {
        public const string CSV_FORMAT = "Comma-separated values|*.csv";
        public const string XML_FORMAT = "Xml Document|*.xml";
    }
}
