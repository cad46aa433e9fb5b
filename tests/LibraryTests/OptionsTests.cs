/*
 * Checks that option classes survive a round trip through their Xml and Create methods, with the
 * enum values written by name under the expected root element. One test counts the loaded
 * assemblies to show that repeated serialization adds none after the first call. Another parses a
 * hand-written Results document into its file and warning lists.
 */
using System;
using Dravarel.MGDS.ImportExport;
using Xunit;
using ExportPdf = Dravarel.MGDS.Export.PDF;
using ImportDxf = Dravarel.MGDS.Import.DXF;
using ImportDxfDwg = Dravarel.MGDS.Import.DXFDWG;

namespace LibraryTests
{
    public class OptionsTests
    {
        [Fact]
        public void ExportPdfOptionsKeepTheirValuesThroughXml()
        {
            var options = new ExportPdf.Options { Format = ExportPdf.Format.PDF_1_5, LayerCreation = ExportPdf.LayerCreation.None, Compressed = false };
            string xml = options.Xml();
            Assert.Contains("<PDF.Options", xml);
            Assert.Contains("PDF_1_5", xml);
            var back = ExportPdf.Options.Create(xml);
            Assert.Equal(ExportPdf.Format.PDF_1_5, back.Format);
            Assert.Equal(ExportPdf.LayerCreation.None, back.LayerCreation);
            Assert.False(back.Compressed);
        }

        [Fact]
        public void RepeatedXmlAndCreateLoadNoNewSerializerAssemblies()
        {
            var options = new ExportPdf.Options();
            // This first round trip runs before the count, so anything loaded on first use is
            // already included; only the three later calls must add nothing.
            ExportPdf.Options.Create(options.Xml());
            int loaded = AppDomain.CurrentDomain.GetAssemblies().Length;
            for (int i = 0; i < 3; i++)
                ExportPdf.Options.Create(options.Xml());
            // If each call built a new serializer assembly, the count would grow by three here.
            Assert.Equal(loaded, AppDomain.CurrentDomain.GetAssemblies().Length);
        }

        [Fact]
        public void ImportDxfOptionsKeepTheirValuesThroughXml()
        {
            var options = new ImportDxf.Options { Units = ImportDxfDwg.Units.Millimeters, NumFacet = 12, IgnoreXrefs = true, CreateAssemblies = false };
            string xml = options.Xml();
            Assert.Contains("<DXF.Options", xml);
            // The enum is expected as element text with its name, not as a number.
            Assert.Contains(">Millimeters<", xml);
            var back = ImportDxf.Options.Create(xml);
            Assert.Equal(ImportDxfDwg.Units.Millimeters, back.Units);
            Assert.Equal(12, back.NumFacet);
            Assert.True(back.IgnoreXrefs);
            Assert.False(back.CreateAssemblies);
        }

        [Fact]
        public void ResultsParseFilesAndWarnings()
        {
            // One file entry and one warning, so each list must come back with exactly one item
            // holding these texts.
            string xml = "<Results><Files><File><FileType>Referenced</FileType><Filename>out.dxf</Filename></File></Files>"
                + "<Warnings><Warning><WarningType>Font</WarningType><WarningMessage>Missing font</WarningMessage></Warning></Warnings></Results>";
            var results = Results.Create(xml);
            Assert.Single(results.Files);
            Assert.Equal("out.dxf", results.Files[0].Filename);
            Assert.Equal(FileType.Referenced, results.Files[0].FileType);
            Assert.Single(results.Warnings);
            Assert.Equal("Missing font", results.Warnings[0].WarningMessage);
        }
    }
}
