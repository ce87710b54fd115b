/*
 * Round-trips an MKS order through XmlSerializer's Serialize, WriteTo and Read, and Deserialize,
 * then checks the field values, the encoding, the dropping of records whose parents are missing,
 * and the version checks. NewOrder builds thirteen objects linked by shared Guids. WriteAndRead
 * sends a document through a memory stream so that what is tested is what comes back from XML.
 * Recorder stands in for both the progress and the version-mismatch provider, logging callbacks in
 * order and optionally overriding the cancel decision.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using TORROFEN.Common.Enumerations;
using TORROFEN.Common.Events;
using TORROFEN.Common.Interfaces;
using TORROFEN.Taldetra;
using TORROFEN.Taldetra.Data;
using TORROFEN.Taldetra.Events;
using TORROFEN.Taldetra.Interfaces;
using TORROFEN.Taldetra.Models.MksV1;
using TORROFEN.Taldetra.Serialization;
using Xunit;

namespace TaldetraTests
{
    public class XmlSerializerTests
    {
        /// <summary>
        /// Records what the serializer reports, as a caller's progress and mismatch handler would.
        /// </summary>
        private class Recorder : IProgressProvider, IVersionMismatchProvider
        {
            /// <summary>
            /// Only OnStart, OnExit and OnQuit append here, in call order, so the expected logs
            /// list just start, exit and quit entries.
            /// </summary>
            public readonly List<string> Log = new List<string>();
            /// <summary>
            /// Holds the last args received, so a test can read Cancel afterwards to see what the
            /// serializer decided or the handler set.
            /// </summary>
            public VersionMismatchEventArgs Mismatch;
            /// <summary>
            /// When null, args.Cancel keeps whatever the serializer set; when given, this value
            /// overrides it.
            /// </summary>
            public bool? CancelMismatch;

            public bool OnStart(ProgressProcessStartEventArgs args)
            {
                Log.Add("start " + args.ProcessId + " " + args.NumberOfSteps);
                return true;
            }

            public bool OnProgress(ProgressProcessProgressEventArgs args)
            {
                return true;
            }

            public void OnExit(ProgressProcessFinishEventArgs args)
            {
                Log.Add("exit " + args.ProcessId + " " + args.ExitType + " " + args.ErrorInfo);
            }

            public void OnQuit()
            {
                Log.Add("quit");
            }

            public void OnVersionMismatch(VersionMismatchEventArgs args)
            {
                Mismatch = args;
                if (CancelMismatch.HasValue)
                {
                    args.Cancel = CancelMismatch.Value;
                }
            }
        }

        /// <summary>
        /// A fixed UTC time keeps date values comparable after the round trip.
        /// </summary>
        private static readonly DateTime Day = new DateTime(2026, 3, 4, 5, 6, 7, DateTimeKind.Utc);

        /// <summary>
        /// An MKS order as the DTS export builds it: transaction, installation and order header,
        /// key and cylinder codings with function, lines with features, technical data.
        /// </summary>
        private static TaldetraObjectCollection NewOrder()
        {
            var col = new TaldetraObjectCollection();
            // The Guids assigned here are reused as foreign keys, so the installation, order and
            // line below refer back to this transaction and to each other.
            var trans = new MKS_TransactionHeader { TransactionID = Guid.NewGuid(), Sender = GLOB_CompanyData.GetId(GLOB_Company.PRIDARIX), MessageType = "MKS_Data", Language = "de", CreateDate = Day };
            var inst = new MKS_InstallationHeader { InstallationID = Guid.NewGuid(), TransactionID = trans.TransactionID, PlatformID = CAT_Platform.Data[0].Id, InstallationNr = "4711", Type = VAL_MKSType.GH, InstallationDate = Day, SecurityCard = "K", UsesTaldetraCatalog = true };
            var order = new MKS_Orderheader { OrderHeaderID = Guid.NewGuid(), TransactionID = trans.TransactionID, Orderreference = "Kommission", OrderNumber = "12", CustomerCode = "K1", OrderDate = Day };
            var key = new MKS_CodingKey_ME { KeyCode_ME_ID = Guid.NewGuid(), InstallationID = inst.InstallationID, KeyCodeName = "A1", Type = VAL_KeyCodeType_ME.GS, KeyCodeNumber = 1, Description = "Gruppe" };
            var cyl = new MKS_CodingCylinder_ME { CylinderCode_ME_ID = Guid.NewGuid(), InstallationID = inst.InstallationID, CylinderCodeName = "1", CylinderCodeType = 3, CylinderCodeNumber = 1, Description = "Tür 1" };
            var line = new MKS_InstallationLines { InstallationLineID = Guid.NewGuid(), InstallationID = inst.InstallationID, OrderHeaderID = order.OrderHeaderID, Position = 1, SupplierCode = GLOB_CompanyData.GetId(GLOB_Company.PRIDARIX), OrderlineStatus = "B0", Article = "ZY-30/30", Description1 = "Zylinder", Amount = 2, KeyAmount = 3, OrderlineType = "mechCyl", CylinderCode_ME_ID = cyl.CylinderCode_ME_ID, KeyCode_ME_ID = key.KeyCode_ME_ID };
            // These seven records plus the six above make the 13 objects that the later count
            // assertions expect.
            col.AddRange(new ITaldetraObject[]
            {
                trans, inst, order, key, cyl, line,
                new MKS_FunctionList_ME { FunctionList_ME_ID = Guid.NewGuid(), KeyCode_ME_ID = key.KeyCode_ME_ID, CylinderCode_ME_ID = cyl.CylinderCode_ME_ID, ConnectionType = 1 },
                new MKS_InstallationLineFeatureList { InstallationLineFeatureID = Guid.NewGuid(), InstallationLineID = line.InstallationLineID, Feature = "L", Value = "30", Type = VAL_FeatureType.CodingCylinderHeader },
                new MKS_InstallationsFeatures { InstallationFeatureID = Guid.NewGuid(), InstallationID = inst.InstallationID, Feature = "PLZ", Value = "12345", Type = VAL_FeatureType.CodingCylinderLine },
                new MKS_OrderHeaderFeatures { OrderheaderFeatureID = Guid.NewGuid(), OrderheaderID = order.OrderHeaderID, Feature = "Info", Value = "x", FeatureType = 3 },
                new MKS_Address { AddressID = Guid.NewGuid(), OrderheaderID = order.OrderHeaderID, Type = VAL_AddressType.InvoiceAddress, Name = "Muster", City = "Wien" },
                new MKS_TD_Key_ME { TD_Key_ME_ID = Guid.NewGuid(), KeyCode_ME_ID = key.KeyCode_ME_ID, Technique = 1, Feature = "Kerbe", Value = "1 2 3", FeatureType = 1 },
                new MKS_TD_Cylinder_ME { TD_Cylinder_ME_ID = Guid.NewGuid(), CylinderCode_ME_ID = cyl.CylinderCode_ME_ID, Feature = "SoBez", Value = "S", Type = VAL_FeatureType.CodingCylinderLine },
            });
            return col;
        }

        private static TaldetraXDocument WriteAndRead(TaldetraXDocument doc)
        {
            using (var stream = new MemoryStream())
            {
                doc.WriteTo(stream);
                // The stream is rewound so that Read starts at the first written byte rather than
                // at the end.
                stream.Position = 0;
                return XmlSerializer.Read(stream);
            }
        }

        private static object Normal(object value)
        {
            // A DateTime is brought to UTC so that a value read back with a different Kind still
            // compares equal; any other value passes through unchanged.
            return value is DateTime ? ((DateTime)value).ToUniversalTime() : value;
        }

        [Fact]
        public void OrderWrittenAndReadBackGivesTheSameData()
        {
            var source = NewOrder();
            var target = new TaldetraObjectCollection();

            XmlSerializer.Deserialize(WriteAndRead(XmlSerializer.Serialize(source)), target);

            var read = target.GetAll().ToList();
            Assert.Equal(source.GetAll().Count(), read.Count);
            foreach (var original in source.GetAll())
            {
                var properties = Metadata.GetTypeInfo(original).Properties;
                // The first metadata property is used as the identity for pairing each original
                // with its read-back copy.
                var id = properties[0].PropertyInfo;
                // Single also fails if two read objects share the same type and identity, so
                // duplicates are caught as well.
                var copy = read.Single(o => o.GetType() == original.GetType() && Equals(id.GetValue(o, null), id.GetValue(original, null)));
                foreach (var p in properties)
                {
                    Assert.Equal(Normal(p.PropertyInfo.GetValue(original, null)), Normal(p.PropertyInfo.GetValue(copy, null)));
                }
            }

            var feature = read.OfType<MKS_InstallationLineFeatureList>().Single();
            // The feature type is expected to read back as PRIDARIX_ItemProperty, not as the
            // CodingCylinderHeader value that NewOrder assigned.
            Assert.Equal(VAL_FeatureType.PRIDARIX_ItemProperty, feature.Type);
            Assert.Equal(VAL_KeyCodeType_ME.GS, read.OfType<MKS_CodingKey_ME>().Single().Type);
        }

        [Fact]
        public void AFileDeclaredAsUpperCaseUtf8IsWrittenAgainAndReadsTheSame()
        {
            // Rewriting the declaration as upper-case "UTF-8" tests that Read accepts it, and that
            // writing the loaded document again still yields all 13 objects.
            var text = XmlSerializer.Serialize(NewOrder()).ToString().Replace("encoding=\"utf-8\"", "encoding=\"UTF-8\"");
            TaldetraXDocument loaded;
            // UTF8Encoding(false) writes no byte-order mark, so the reader has only the
            // declaration to go on.
            using (var stream = new MemoryStream(new System.Text.UTF8Encoding(false).GetBytes(text)))
            {
                loaded = XmlSerializer.Read(stream);
            }
            var target = new TaldetraObjectCollection();

            XmlSerializer.Deserialize(WriteAndRead(loaded), target);

            Assert.Equal(13, target.GetAll().Count());
        }

        [Fact]
        public void AnEncodingSetOnOneDocumentLeavesTheNextExportInUtf8()
        {
            var first = XmlSerializer.Serialize(NewOrder());
            // An encoding changed on one serialized document must not carry over to a later
            // Serialize call.
            first.Encoding = System.Text.Encoding.Unicode;
            var next = XmlSerializer.Serialize(NewOrder());

            using (var stream = new MemoryStream())
            {
                next.WriteTo(stream);
                var bytes = stream.ToArray();

                // EF BB BF is the UTF-8 byte-order mark; the declaration after it must still say
                // lower-case utf-8.
                Assert.Equal(new byte[] { 0xEF, 0xBB, 0xBF }, bytes.Take(3).ToArray());
                Assert.StartsWith("<?xml version=\"1.0\" encoding=\"utf-8\"?>", System.Text.Encoding.UTF8.GetString(bytes, 3, bytes.Length - 3));
            }
        }

        [Fact]
        public void ObjectsWhoseReferencesAreMissingAreLeftOut()
        {
            var source = NewOrder();
            var line = source.GetAll().OfType<MKS_InstallationLines>().Single();
            // Pointing the line at a header that does not exist makes it an orphan. The line and
            // its feature list, which refers to the line, are dropped, while the key, which does
            // not depend on the line, is still read.
            line.OrderHeaderID = Guid.NewGuid();
            var target = new TaldetraObjectCollection();

            XmlSerializer.Deserialize(XmlSerializer.Serialize(source), target);

            Assert.Empty(target.GetAll().OfType<MKS_InstallationLines>());
            Assert.Empty(target.GetAll().OfType<MKS_InstallationLineFeatureList>());
            Assert.Single(target.GetAll().OfType<MKS_CodingKey_ME>());
        }

        [Fact]
        public void OtherMajorVersionWithoutHandlerFails()
        {
            var doc = XmlSerializer.Serialize(NewOrder());
            // Major version 2 differs from the target's, and with no handler the call must throw
            // and add nothing.
            doc.TaldetraVersion = new Version(2, 0);
            var target = new TaldetraObjectCollection();

            // WriteAndRead makes the changed version pass through the XML itself, and the message
            // quotes both versions.
            var ex = Assert.Throws<XmlException>(() => XmlSerializer.Deserialize(WriteAndRead(doc), target));

            Assert.IsType<InvalidOperationException>(ex.InnerException);
            Assert.Equal("Could not load XML file of version 2.0 into target version " + Metadata.TaldetraVersion + ".", ex.Message);
            Assert.Empty(target.GetAll());
        }

        [Fact]
        public void OtherMajorVersionIsReportedAndCancelled()
        {
            var doc = XmlSerializer.Serialize(NewOrder());
            doc.TaldetraVersion = new Version(2, 0);
            var target = new TaldetraObjectCollection();
            var recorder = new Recorder();

            // The same recorder serves as the progress and mismatch provider; CancelMismatch is
            // null, so Cancel being true below comes from the serializer itself.
            XmlSerializer.Deserialize(doc, target, recorder, recorder);

            Assert.True(recorder.Mismatch.Cancel);
            Assert.Equal(new Version(2, 0), recorder.Mismatch.SourceVersion);
            Assert.Equal(Metadata.TaldetraVersion, recorder.Mismatch.TargetVersion);
            Assert.Equal("TORROFEN.Taldetra.Models.MksV1", recorder.Mismatch.TargetNamespace);
            // The Init step starts with 0 steps, exits as Cancel with VersionMismatch as error
            // info, and quit follows.
            Assert.Equal(new[] { "start Init 0", "exit Init Cancel VersionMismatch", "quit" }, recorder.Log);
            Assert.Empty(target.GetAll());
        }

        [Fact]
        public void OtherMinorVersionIsReportedAndReadUnlessTheHandlerRefuses()
        {
            var doc = XmlSerializer.Serialize(NewOrder());
            // Same major version with minor plus one: this is reported to the handler but is read
            // by default.
            doc.TaldetraVersion = new Version(Metadata.TaldetraVersion.Major, Metadata.TaldetraVersion.Minor + 1);
            var target = new TaldetraObjectCollection();
            var recorder = new Recorder();

            XmlSerializer.Deserialize(doc, target, recorder, recorder);

            Assert.False(recorder.Mismatch.Cancel);
            Assert.Equal(13, target.GetAll().Count());
            // The entry before the last one is a successful CheckData exit with empty error info.
            Assert.Equal("exit CheckData Success ", recorder.Log[recorder.Log.Count - 2]);

            var refused = new TaldetraObjectCollection();
            // With no progress provider, a handler that sets Cancel to true still stops the
            // import, so nothing is read.
            XmlSerializer.Deserialize(doc, refused, null, new Recorder { CancelMismatch = true });
            Assert.Empty(refused.GetAll());
        }
    }
}
