/*
 * Holds a fixed, in-memory catalogue of platform entries, each made of a Guid key plus brand,
 * system and subsystem text, built once when the type is first used. Callers look up one entry by
 * its Guid through FromGuid, or filter the catalogue with their own test through Find. Both
 * methods read the same static Data array and return the stored instances, not copies. No method
 * adds or removes entries, so the set of entries is fixed by the array initializer, and lookups
 * see entries in the order they appear there.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using TORROFEN.Taldetra.Interfaces;

namespace TORROFEN.Taldetra.Data
{
    /// <summary>
    /// Instances have no behaviour of their own; the static members do all the work. A CAT_Platform
    /// created with new elsewhere is not placed in Data, so FromGuid and Find never return it, and
    /// its three string properties start as null, not the empty string used by catalogue entries.
    /// Inside this class the simple name System refers to the string property, not the namespace,
    /// so a type written as System.Something here would not resolve. The using directives, or a
    /// global:: prefix, are what keep Guid and the LINQ methods resolvable.
    /// </summary>
    public class CAT_Platform : ICAT_Platform, ITaldetraData, ITaldetraObject
    {
        /// <summary>
        /// The readonly modifier only stops the field from pointing at another array. Array slots
        /// can still be assigned, and each entry's properties have public setters, so a change made
        /// through Data, or through an object returned by FromGuid or Find, is seen by every later
        /// lookup in the process. Entries are mostly grouped by Brand but not sorted: PRIDARIX
        /// entries appear both before and after the FAB block. Code must therefore rely on no order
        /// other than array order. A System value can repeat across entries that differ only in
        /// SubSystem, so a lookup by System alone may return several entries.
        /// </summary>
        public static readonly CAT_Platform[] Data =
            new CAT_Platform[]
            {
                new CAT_Platform()
                {
                    // Each Id comes from Guid.Parse on a literal, run inside the static
                    // initializer. Parsing ignores the case of hex digits, so the uppercase text
                    // here equals a lowercase form of the same value. If a literal ever failed to
                    // parse, the FormatException would be thrown while the type initializes.
                    // Callers would then see a TypeInitializationException on first use of
                    // CAT_Platform, and the type would stay unusable for the rest of the process.
                    // A new entry therefore needs a well-formed literal and an Id that differs
                    // from every existing one, because FromGuid returns the earlier of two entries
                    // sharing an Id.
                    Id = Guid.Parse("622666B7-31AC-4C8F-83F7-663498C2FDC8"),
                    Brand = "AAAT",
                    System = "7x7",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("735D54C0-9566-4390-AC75-07750AC47B47"),
                    Brand = "AAAT",
                    System = "ATC",
                    SubSystem = "AO"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("237FBB17-4C54-4D65-ADFC-A32BAB20C088"),
                    Brand = "AAAT",
                    System = "ATI",
                    SubSystem = "AO"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AC225BF2-937E-4BAC-A5AB-5D427EC32327"),
                    Brand = "AAAT",
                    System = "Interactive Modular",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("03B2DCD3-CEFA-467D-B47B-B568E31587DA"),
                    Brand = "AAAT",
                    System = "ATP",
                    SubSystem = "AO"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("133BC840-4D0D-4613-B599-2698E3C95B29"),
                    Brand = "AAAT",
                    System = "Interactive+",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("03D70C18-6671-4D41-9BAF-91B809A9276C"),
                    Brand = "AAAT",
                    System = "MT5",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("50F520D6-BB76-4A08-9F7C-62EAFC5CEBE9"),
                    Brand = "AAAT",
                    System = "AT5",
                    SubSystem = "AO"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("7B61BEE4-397F-4FE5-8BC3-FAF46586DF1B"),
                    Brand = "AAIT",
                    System = "Corbin",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("BE6607F3-11B1-45BE-ADC0-27C1E3EA5384"),
                    Brand = "ABLOY",
                    System = "Protec",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("2515652A-AF05-43AB-8029-3D2355C82444"),
                    Brand = "ABLOY",
                    System = "Protec² Single",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("408308B1-9FA5-4E8C-91D8-BB0511D6BA86"),
                    Brand = "PRIDARIX",
                    System = "D11",
                    SubSystem = "21"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("A944EE85-7A50-4217-AB6A-0E895F05646E"),
                    Brand = "FAB",
                    System = "Control",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D9EFD918-DD54-4764-BC62-DF14D6C0F6EE"),
                    Brand = "FAB",
                    System = "FAB2018",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("7BC309A2-1F02-4F1B-9234-D564EEE85F6F"),
                    Brand = "FAB",
                    System = "FAB2060",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C6048ACF-7BAC-4C3C-B164-D311FB8DD449"),
                    Brand = "FAB",
                    System = "FAB300",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("093D6BF4-BAC4-40C2-845C-0B2F3A40E0A6"),
                    Brand = "FAB",
                    System = "FAB3000",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4B529540-16A1-40C6-8BC7-A8254D5CD51E"),
                    Brand = "PRIDARIX",
                    System = "E",
                    SubSystem = "41"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F37631F3-23AB-4E41-9E17-A9AA2D5B8BDA"),
                    Brand = "PRIDARIX",
                    System = "Matrix",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("08E8EECC-D063-45FE-80E6-E5DA0DC71887"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "30"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("22DB4A05-28A1-4EC1-B484-23A08BCA4C8B"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "32"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("E8444DDA-4A9D-43E4-BB9A-C7853D622F48"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "33"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("345F97E3-CE7A-45C0-9183-7EED7D2B42BB"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "34"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("469AA959-0E2B-4CAB-A7AC-A558C133EF01"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "70"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("ABB0CD24-E4F7-4DB8-B39A-22CE6678F654"),
                    Brand = "PRIDARIX",
                    System = "P0",
                    SubSystem = "71"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("716B924F-FE3F-4ED4-B1C3-5CA3DA73BAD5"),
                    Brand = "PRIDARIX",
                    System = "P5",
                    SubSystem = "32"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("9B5F018C-3208-4A84-B5E6-50FB6C9369BF"),
                    Brand = "PRIDARIX",
                    System = "P5",
                    SubSystem = "70"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("BA905EA1-8BD6-47C1-ACA1-00C29DE200B4"),
                    Brand = "PRIDARIX",
                    System = "P6",
                    SubSystem = "30"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D196D2BF-A0D1-4539-AD10-ABF77C60FEA4"),
                    Brand = "PRIDARIX",
                    System = "P6",
                    SubSystem = "33"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AAB12B1D-D5E3-4E42-9544-A3C58DC0EF9E"),
                    Brand = "PRIDARIX",
                    System = "R10",
                    SubSystem = "18"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("094F62BB-007E-4B7E-9B8B-B12261F4EBD2"),
                    Brand = "PRIDARIX",
                    System = "R10",
                    SubSystem = "81"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C978CA54-4FD6-4EB6-90B8-79314AD70958"),
                    Brand = "PRIDARIX",
                    System = "R10",
                    SubSystem = "82"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("62BC7BEC-D60E-4E25-B67D-EA74538A25F7"),
                    Brand = "PRIDARIX",
                    System = "R12",
                    SubSystem = "40"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("B6FF3FD5-CC94-42C0-A37C-6C11874285B5"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "00"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("6F52F64B-039F-439D-8362-91EDFCA3CD2A"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "02"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("53A6D6B7-C310-47DB-AC25-843F46726581"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "03"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("EB14A1C0-2A9F-4539-9BAE-19B0989A6302"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "04"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("79A618A9-7308-4306-A20F-92533A359E0D"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "08"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C53ADE19-87F4-46DC-9F55-ABD7339F77F9"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "09"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("5A650399-96B5-4D31-9F20-373EF45328DB"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "53"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AA04D59D-41D8-4F98-B0E4-02E7D8E57881"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "58"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("675CDB23-25F5-4127-996C-F205D4DC52DF"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "63"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C1D062C2-D654-446F-96EA-3A4B70D3557D"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "64"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("3B589581-F131-41E1-959F-92CBE1E63257"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "74"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("9B734628-8D6E-48B3-A87C-7427A5057B68"),
                    Brand = "PRIDARIX",
                    System = "SK5",
                    SubSystem = "75"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("40C9F5DA-4A83-4B50-8891-11C1F804F5A7"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "10"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("1C8919CB-2EEC-401B-B824-AFEE352785A3"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "11"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("A8511ADF-BDE7-477A-B48C-AA1DCBCCE276"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "12"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("DA0CC8F1-D9A7-47D4-AE95-708691E81411"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "13"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("79C26D77-0AEF-43C9-AE47-E0B6FD716C14"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "14"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("6DCAE700-8BEB-4128-97D1-81CFF9E5870F"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "15"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("84097070-6A11-4F88-8FCD-51935C92E838"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "16"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4F55FA07-CF61-4651-B9D4-DF0253CD3995"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "19"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("325CC95D-C3FB-4DA3-9C15-FB8BBB7DA901"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "66"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("7485EB5E-CB0F-4A3F-AC5A-9BB2379C3716"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "69"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4061A958-E8D1-4AD8-97ED-D6759058C318"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "72"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("52A598EF-0098-4301-A1A4-BA84AE547F02"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "76"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("DE6B7D7E-8A2A-4DFF-B3FD-17CD19F3A35D"),
                    Brand = "PRIDARIX",
                    System = "SK6",
                    SubSystem = "79"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("159D6F15-82D5-4F88-95C9-F8821F83B745"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "00"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("8B85F33D-EBBE-47A8-A4B6-90273F84C1D1"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "02"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("E77BDA2F-3CD9-4551-B801-CAB16209C7F9"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "03"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C4929FFF-A50F-48A6-80FF-735F10FC0FD1"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "04"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C7D8D940-C2CA-40A2-BDF0-15D631655B0E"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "06"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4F43FF59-BD16-473D-91BB-FCBB99847029"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "07"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("2D891810-4497-42BB-9B56-5DBC2342EB04"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "08"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("26A3D660-7E49-43D9-856A-B599708871ED"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "09"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("3EB61FAB-E3CB-4CC1-B38A-E63920A789E0"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "10"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("620B5138-D9DF-43ED-8FC1-01AE74536CDB"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "53"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("3F1715DC-AAF2-4FFA-98B9-F1D4A4347DED"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "58"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D9650E6B-1D6A-4242-ABAA-407AA027EA94"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "59"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C8A01805-89CF-47C4-BC18-6A80C58BDDF5"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "68"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("A64276C2-6CF1-44AC-91F5-DE41FDCBC0ED"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "74"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C580A23C-7959-4630-A2D4-240A097AF925"),
                    Brand = "PRIDARIX",
                    System = "SK7",
                    SubSystem = "75"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("6676724E-9E21-4701-AD20-7C385F494E9C"),
                    Brand = "PRIDARIX",
                    System = "SP6",
                    SubSystem = "60"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("0D52537C-E82E-4BE1-9570-835EC2AB20B4"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "00"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("EBBF8F22-3ECD-46B7-9C87-8FF1913B1EF9"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "02"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F3DEBE24-8340-4D7E-880A-8B2BA2474C29"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "05"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("98915CC6-A0D4-4A3C-AC80-C980C02B3996"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "06"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("5627812C-4FBF-4AAD-83AF-363E37CDCDC7"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "07"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("51069363-0E48-4C21-A88D-380F49883542"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "08"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("045F1A70-8781-4E9C-9EFB-1F5933147F4D"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "09"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("1A620723-0E09-4438-869E-5487451366E6"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "10"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("40CF498B-3C31-459D-B2A2-1E51B0973875"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "11"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("B8405CC6-16DE-49CC-95DA-C4EC89BC2405"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "50"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("46523F10-8AE5-43D3-8F20-3F9B7BED7082"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "52"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("011265B5-BA75-4970-B259-E823CC246565"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "54"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F47ED5B9-3B10-4255-B831-18A7DC4D0E01"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "59"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D90A74EC-E4B4-4F64-9648-DF6752BBD8A2"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "61"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D60BA556-8B35-49C9-8E6C-E2E23A9A2A46"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "62"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("1FECA026-D3C2-4BC0-BAEC-575FEB33FC6F"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "63"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4177DBEB-48C5-44B7-A7D7-19E5F478870B"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "64"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("29AFBD82-0B96-40CA-A3D3-9820BE64F9C1"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "68"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("76A52D45-23C1-4E28-A8C5-36F048D6113F"),
                    Brand = "PRIDARIX",
                    System = "TK5",
                    SubSystem = "73"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D10E1DCF-72A6-453C-993D-33EA99F69535"),
                    Brand = "PRIDARIX",
                    System = "TK6",
                    SubSystem = "00"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("99DCBC1E-D9D1-4E77-BAA0-EF4742F71568"),
                    Brand = "PRIDARIX",
                    System = "TK6",
                    SubSystem = "02"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("037B9D1F-6A31-4F75-A163-1AB68AE8B7E5"),
                    Brand = "PRIDARIX",
                    System = "TK6",
                    SubSystem = "08"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("56433CC1-9469-40CC-9BF8-437832B24169"),
                    Brand = "PRIDARIX",
                    System = "TK6",
                    SubSystem = "09"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C7E72BF1-AB66-4E8A-9A66-ECDF79F2EAF6"),
                    Brand = "PRIDARIX",
                    System = "WSW",
                    SubSystem = "67"
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("40AC83A7-0593-4F7D-988C-23052B717B24"),
                    Brand = "KESO",
                    System = "Octro 2000S",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F4C8BB2A-1E05-470E-A84D-0E09A683EDEA"),
                    Brand = "KESO",
                    System = "Octro 4000S",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("55036099-A574-4C3E-B875-6EC07FB19AB0"),
                    Brand = "LIPS",
                    System = "C2",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("BE00A919-CE22-43A7-A2B7-EEA232B388F2"),
                    Brand = "LIPS",
                    System = "KESO",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("6E2139D2-8D0F-412D-BDA1-F4FE7354AEA2"),
                    Brand = "LIPS",
                    System = "Mercurius",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("BD974A09-03B3-4D74-A240-5CEB6786B7FF"),
                    Brand = "LIPS",
                    System = "Octro 1",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("0FE3F01D-69F0-4DFB-86B1-39F123B1FBBF"),
                    Brand = "LIPS",
                    System = "Octro 2",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("7435F6EB-EB43-4BBB-BDF2-1841C40FF436"),
                    Brand = "LIPS",
                    System = "Vanguard",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("2F613C7A-C6D3-42A1-B3FB-4B6F0B18407C"),
                    Brand = "LITTO",
                    System = "E-Profiel",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("A5404A66-9B68-49A1-8E7D-35156873FC6C"),
                    Brand = "LITTO",
                    System = "FK36",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AB692207-39AB-4557-B230-4CCF2F6B747A"),
                    Brand = "LITTO",
                    System = "FK64",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("757F8222-44F5-4DC4-935A-10E8AF152C5B"),
                    Brand = "LITTO",
                    System = "Litto 3",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F43BDB92-3A76-4684-B12B-AD91D95E5211"),
                    Brand = "LITTO",
                    System = "MC5",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("F33D714C-2EF3-46CB-9D93-B18827547FBF"),
                    Brand = "LITTO",
                    System = "MC6 / MC6+",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("64F61D97-51E8-46BB-9626-BDCE91B53AB1"),
                    Brand = "LITTO",
                    System = "MP60",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("147CCEAB-852A-4F90-966C-D39B7232E976"),
                    Brand = "LITTO",
                    System = "MP60e",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("B8FD5741-BF7C-4099-BDBB-CD71B391424B"),
                    Brand = "LITTO",
                    System = "MP75",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D1184433-013B-4AB3-9452-7234FF2ECF33"),
                    Brand = "LITTO",
                    System = "MP83",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("D70FC28F-8282-43EA-BC08-14EB36A89FE0"),
                    Brand = "LITTO",
                    System = "MP-Profiel",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("14D0D902-6606-46B6-B16E-0DB04FFA8461"),
                    Brand = "LITTO",
                    System = "S Plus",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("8982AD63-A4E8-4E18-9441-F48B95DB635B"),
                    Brand = "LITTO",
                    System = "Select 5",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("E1172EAD-9F44-4390-98F9-69DB7509E42E"),
                    Brand = "LITTO",
                    System = "Select 6",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("92533F24-2E80-4CAF-97C9-9CB439628003"),
                    Brand = "NEMEF",
                    System = "CES",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("E72F5E98-3E13-4D50-BB76-671F4D65DD5D"),
                    Brand = "NEMEF",
                    System = "DU",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AA8C8A07-9958-47DC-A350-CAA0FCE684BC"),
                    Brand = "NEMEF",
                    System = "KM",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("AB52604F-12E1-44D9-8D46-A6A1CA7478BE"),
                    Brand = "NEMEF",
                    System = "ps",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("1770ACAE-7F23-4499-8796-C9D1C73F137E"),
                    Brand = "NEMEF",
                    System = "S",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("9A66B31D-CF6C-420B-AB7F-F99835E47FB6"),
                    Brand = "NEMEF",
                    System = "sp",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("C004735E-01F6-4D92-92BE-DBDD6F7E4FFD"),
                    Brand = "NEMEF",
                    System = "TZ",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("10001CC1-6D97-4E51-A359-DF09958AA075"),
                    Brand = "NEMEF",
                    System = "wm",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("2ACE5DA2-3DB2-4D4E-A8BE-270640BB2D99"),
                    Brand = "NEMEF",
                    System = "WZ",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("9B0B9961-6EDA-4979-9035-4B09D1241BF5"),
                    Brand = "NEMEF",
                    System = "ZKB",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("4CA98193-21EA-4863-8F85-3A2DDC3F3CB1"),
                    Brand = "TESA",
                    System = "6PS",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("772095D7-E46A-417E-A089-B42D11405000"),
                    Brand = "TESA",
                    System = "Antaris",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("1F3FE74A-4808-4D48-9E0D-D4497AF6B668"),
                    Brand = "TESA",
                    System = "Auriga",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("74E7FC00-1BAB-44EA-B056-70F53F9ABC15"),
                    Brand = "TESA",
                    System = "IPS",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("85BCD36E-5B57-48B3-85E1-BD0F55482D59"),
                    Brand = "TESA",
                    System = "Mercurius+",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("DBA9274C-AC56-4500-938D-FAE70EAAAF39"),
                    Brand = "TESA",
                    System = "Naos",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("B1CB5F5D-D7A5-400A-93AB-586172CE24EF"),
                    Brand = "TESA",
                    System = "NF1",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("78605A5A-B42C-433D-94CE-5BD20F3F07A0"),
                    Brand = "TESA",
                    System = "NF2",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("83FCC36E-DB9F-43F5-A855-3FD357828D75"),
                    Brand = "TESA",
                    System = "NF3",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("7FD99C41-771D-47A4-9833-9F58E59F877D"),
                    Brand = "TESA",
                    System = "NF4",
                    SubSystem = ""
                },

                new CAT_Platform()
                {
                    Id = Guid.Parse("A748CBA3-9AB7-4C39-9DBF-A85CCB46D9B7"),
                    Brand = "Vachette",
                    System = "AXI Home",
                    SubSystem = ""
                }
            };

        /// <summary>
        /// Id is the key FromGuid matches on, using Guid value equality rather than string
        /// comparison. Because the setter is public, reassigning Id on a catalogue entry changes
        /// which lookups find it: the old value no longer resolves to that entry.
        /// </summary>
        public Guid Id { get; set; }

        /// <summary>
        /// Brand groups entries. The same text appears on many entries, so it serves as a filter
        /// for Find rather than as a key. Comparisons written with == are ordinal and
        /// case-sensitive: Find(p =&gt; p.Brand == "Vachette") matches the last entry, while
        /// "VACHETTE" matches nothing, since that brand is stored in mixed case. "KESO" appears
        /// both as a Brand and as the System of a LIPS entry, so a predicate must test the right
        /// property: p.System == "KESO" yields the LIPS entry, not the two KESO-brand entries.
        /// </summary>
        public string Brand { get; set; }

        /// <summary>
        /// System is the name within a brand, and it can repeat across entries that differ only in
        /// SubSystem. Tracing Find(p =&gt; p.Brand == "PRIDARIX" &amp;&amp; p.System == "P0")
        /// through the array gives six entries, in order with SubSystem "30", "32", "33", "34",
        /// "70" and "71". Some values are lower case ("ps", "sp" and "wm" under NEMEF), and some
        /// contain spaces, slashes or a non-ASCII character such as the one in "Protec² Single".
        /// Exact-match predicates must reproduce the text character for character, or use a
        /// case-insensitive comparison.
        /// </summary>
        public string System { get; set; }

        /// <summary>
        /// Every catalogue entry sets SubSystem, to the empty string where it has none, so
        /// predicates over Data can call string members such as StartsWith on it without a null
        /// check. The values are text, not numbers, so "02" and "2" differ and leading zeros must
        /// be kept. For example, p.System == "SK5" &amp;&amp; p.SubSystem == "02" finds one entry,
        /// while the same test with "2" finds none.
        /// </summary>
        public string SubSystem { get; set; }

        /// <summary>
        /// Returns the catalogue entry whose Id equals the argument, or null when nothing matches.
        /// The parameter is nullable so callers holding an optional Guid can pass it straight
        /// through. A null argument matches no entry, because comparing a Guid with a null Guid?
        /// yields false, so the method returns null rather than throwing. Example:
        /// FromGuid(Guid.Parse("735D54C0-9566-4390-AC75-07750AC47B47")) returns the entry with
        /// Brand "AAAT", System "ATC" and SubSystem "AO". Callers must check the result for null
        /// before reading its properties.
        /// </summary>
        public static CAT_Platform FromGuid(Guid? catPlatformId)
        {
            // FirstOrDefault scans Data from the start and stops at the first match. A lookup
            // therefore costs up to one comparison per entry, and if two entries ever shared an
            // Id, the earlier one in the array would always win. The == here is the lifted Guid
            // operator: it is true only when the argument has a value and that value equals p.Id.
            return Data.FirstOrDefault(p => p.Id == catPlatformId);
        }

        /// <summary>
        /// Lets a caller-written test select entries, which come back in array order. The predicate
        /// must not be null: Where rejects a null delegate with an ArgumentNullException at the
        /// call, before any enumeration. The result is lazy, so the predicate runs only when the
        /// sequence is enumerated, once per entry each time. Enumerating twice runs it twice and
        /// reflects any changes made to entries in between. Callers that need a stable list should
        /// materialize it with ToList or ToArray. A predicate that matches nothing yields an empty
        /// sequence, never null.
        /// </summary>
        public static IEnumerable<CAT_Platform> Find(Func<CAT_Platform, bool> predicate)
        {
            // Where passes the stored objects through unchanged, so editing a yielded entry edits
            // the catalogue itself. Every later FromGuid or Find call then sees that edit.
            return Data.Where(predicate);
        }
    }
}
