/*
 * Holds fixed feature-name strings as constants, so callers refer to these keys by member name
 * instead of repeating the literals, which stay exactly as written here.
 */
namespace TORROFEN.Taldetra.Data
{
    public class PRIDARIX_Feature
    {
        public const string PageAndLine = "SeiteZeile";

        public const string RunningNumber = "LfndeNr";

        public const string Status = "Status";

        public const string Marking = "SoBez";

        public const string ClosureNumberMark = "SPosK";

        public const string MarkingMark = "SoBezK";

        public const string MarkingKey = "SoBezS";

        public const string MarkingCylinder = "SoBezZ";

        public const string Partition = "Teilung";

        public const string Ordername = "Kommision";

        public const string AsymmetricKeys = "AsymKeys";
    }
}
