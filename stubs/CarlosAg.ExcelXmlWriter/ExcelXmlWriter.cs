// Stand-in for the CarlosAg.ExcelXmlWriter library: builds an Excel 2003 XML (SpreadsheetML) workbook, saves it and reads it back.
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Xml;

namespace CarlosAg.ExcelXmlWriter
{
    public enum DataType { NotSet, String, Number }

    public enum StyleVerticalAlignment { Automatic, Top, Bottom, Center }

    public enum StyleInteriorPattern { NotSet, None, Solid }

    public class Workbook
    {
        const string Ss = "urn:schemas-microsoft-com:office:spreadsheet";

        public List<WorksheetStyle> Styles { get; } = new List<WorksheetStyle>();
        public WorksheetCollection Worksheets { get; } = new WorksheetCollection();

        public void Save(string path)
        {
            var settings = new XmlWriterSettings { Indent = true };
            using (var w = XmlWriter.Create(path, settings))
            {
                w.WriteProcessingInstruction("mso-application", "progid=\"Excel.Sheet\"");
                w.WriteStartElement("Workbook", Ss);
                w.WriteAttributeString("xmlns", "ss", null, Ss);
                if (Styles.Count > 0)
                {
                    w.WriteStartElement("Styles");
                    foreach (var s in Styles) s.Write(w);
                    w.WriteEndElement();
                }
                foreach (var sheet in Worksheets) sheet.Write(w);
                w.WriteEndElement();
            }
        }

        /// <summary>Reads the sheets, rows and cell texts of a SpreadsheetML file (as Save writes it).</summary>
        public void Load(string path)
        {
            var doc = new XmlDocument();
            using (var file = File.OpenRead(path)) doc.Load(file);
            var ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("ss", Ss);
            foreach (XmlElement ws in doc.SelectNodes("/ss:Workbook/ss:Worksheet", ns))
            {
                var sheet = Worksheets.Add(ws.GetAttribute("Name", Ss));
                foreach (XmlElement r in ws.SelectNodes("ss:Table/ss:Row", ns))
                {
                    var idx = r.GetAttribute("Index", Ss);
                    if (idx != "")
                        while (sheet.Table.Rows.Count < int.Parse(idx) - 1) sheet.Table.Rows.Add();
                    var row = sheet.Table.Rows.Add();
                    foreach (XmlElement c in r.SelectNodes("ss:Cell", ns))
                    {
                        idx = c.GetAttribute("Index", Ss);
                        if (idx != "")
                            while (row.Cells.Count < int.Parse(idx) - 1) row.Cells.Add(new WorksheetCell(""));
                        var data = c.SelectSingleNode("ss:Data", ns) as XmlElement;
                        var type = data == null ? DataType.NotSet
                            : data.GetAttribute("Type", Ss) == "Number" ? DataType.Number : DataType.String;
                        row.Cells.Add(new WorksheetCell(data == null ? "" : data.InnerText, type, c.GetAttribute("StyleID", Ss)));
                    }
                }
            }
        }
    }

    public class WorksheetCollection : List<Worksheet>
    {
        public Worksheet Add(string name)
        {
            var sheet = new Worksheet(name);
            base.Add(sheet);
            return sheet;
        }
    }

    public class Worksheet
    {
        public Worksheet(string name) { Name = name; }

        public string Name { get; set; }
        public WorksheetTable Table { get; } = new WorksheetTable();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Worksheet");
            w.WriteAttributeString("ss", "Name", null, Name);
            w.WriteStartElement("Table");
            foreach (var c in Table.Columns)
            {
                w.WriteStartElement("Column");
                if (c.Index > 0) w.WriteAttributeString("ss", "Index", null, c.Index.ToString(CultureInfo.InvariantCulture));
                if (c.Width > 0) w.WriteAttributeString("ss", "Width", null, c.Width.ToString(CultureInfo.InvariantCulture));
                if (c.Hidden) w.WriteAttributeString("ss", "Hidden", null, "1");
                w.WriteEndElement();
            }
            foreach (var r in Table.Rows)
            {
                w.WriteStartElement("Row");
                foreach (var c in r.Cells) c.Write(w);
                w.WriteEndElement();
            }
            w.WriteEndElement();
            w.WriteEndElement();
        }
    }

    public class WorksheetTable
    {
        public WorksheetRowCollection Rows { get; } = new WorksheetRowCollection();
        public List<WorksheetColumn> Columns { get; } = new List<WorksheetColumn>();
    }

    public class WorksheetRowCollection : List<WorksheetRow>
    {
        public WorksheetRow Add()
        {
            var row = new WorksheetRow();
            base.Add(row);
            return row;
        }
    }

    public class WorksheetRow
    {
        public List<WorksheetCell> Cells { get; } = new List<WorksheetCell>();
    }

    public class WorksheetColumn
    {
        public int Index { get; set; }
        public int Width { get; set; }
        public bool Hidden { get; set; }
    }

    public class WorksheetCell
    {
        public WorksheetCell(string text) : this(text, DataType.NotSet, null) { }

        public WorksheetCell(string text, string styleID) : this(text, DataType.NotSet, styleID) { }

        public WorksheetCell(string text, DataType type, string styleID)
        {
            Data = new WorksheetCellData { Text = text, Type = type };
            StyleID = styleID;
        }

        public WorksheetCellData Data { get; }
        public string StyleID { get; set; }

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Cell");
            if (!string.IsNullOrEmpty(StyleID)) w.WriteAttributeString("ss", "StyleID", null, StyleID);
            // A number cell whose text is not a number would make the file unreadable: it is written as text.
            var number = Data.Type == DataType.Number && double.TryParse(Data.Text, NumberStyles.Float, CultureInfo.InvariantCulture, out _);
            w.WriteStartElement("Data");
            w.WriteAttributeString("ss", "Type", null, number ? "Number" : "String");
            w.WriteString(Data.Text ?? "");
            w.WriteEndElement();
            w.WriteEndElement();
        }
    }

    public class WorksheetCellData
    {
        public string Text { get; set; }
        public DataType Type { get; set; }
    }

    public class WorksheetStyle
    {
        public WorksheetStyle(string id) { ID = id; }

        public string ID { get; }
        public WorksheetStyleFont Font { get; } = new WorksheetStyleFont();
        public WorksheetStyleAlignment Alignment { get; } = new WorksheetStyleAlignment();
        public WorksheetStyleInterior Interior { get; } = new WorksheetStyleInterior();

        internal void Write(XmlWriter w)
        {
            w.WriteStartElement("Style");
            w.WriteAttributeString("ss", "ID", null, ID);
            if (Alignment.WrapText || Alignment.Vertical != StyleVerticalAlignment.Automatic)
            {
                w.WriteStartElement("Alignment");
                if (Alignment.Vertical != StyleVerticalAlignment.Automatic) w.WriteAttributeString("ss", "Vertical", null, Alignment.Vertical.ToString());
                if (Alignment.WrapText) w.WriteAttributeString("ss", "WrapText", null, "1");
                w.WriteEndElement();
            }
            w.WriteStartElement("Font");
            if (Font.FontName != null) w.WriteAttributeString("ss", "FontName", null, Font.FontName);
            if (Font.Size > 0) w.WriteAttributeString("ss", "Size", null, Font.Size.ToString(CultureInfo.InvariantCulture));
            if (Font.Color != null) w.WriteAttributeString("ss", "Color", null, Font.Color);
            if (Font.Bold) w.WriteAttributeString("ss", "Bold", null, "1");
            w.WriteEndElement();
            if (Interior.Color != null || Interior.Pattern != StyleInteriorPattern.NotSet)
            {
                w.WriteStartElement("Interior");
                if (Interior.Color != null) w.WriteAttributeString("ss", "Color", null, Interior.Color);
                if (Interior.Pattern != StyleInteriorPattern.NotSet) w.WriteAttributeString("ss", "Pattern", null, Interior.Pattern.ToString());
                w.WriteEndElement();
            }
            w.WriteEndElement();
        }
    }

    public class WorksheetStyleFont
    {
        public bool Bold { get; set; }
        public string FontName { get; set; }
        public int Size { get; set; }
        public string Color { get; set; }
    }

    public class WorksheetStyleAlignment
    {
        public bool WrapText { get; set; }
        public StyleVerticalAlignment Vertical { get; set; }
    }

    public class WorksheetStyleInterior
    {
        public string Color { get; set; }
        public StyleInteriorPattern Pattern { get; set; }
    }
}
