// Stands in for Telerik.Windows.Documents.Flow.FormatProviders.Pdf.PdfFormatProvider: lays a
// RadFlowDocument out on pages of the fixed-document stand-in (each section starting a page of its size
// and margins, headers and footers on every page, paragraphs wrapped word by word, tables with their cell
// widths, backgrounds and borders, rows moved whole to the next page) and writes them as PDF through it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using PdfSharp.Drawing;
using Telerik.Windows.Documents.Common.FormatProviders;
using Telerik.Windows.Documents.Fixed.Model;
using Telerik.Windows.Documents.Fixed.Model.ColorSpaces;
using Telerik.Windows.Documents.Fixed.Model.Data;
using Telerik.Windows.Documents.Fixed.Model.Editing;
using Telerik.Windows.Documents.Fixed.Model.Fonts;
using Telerik.Windows.Documents.Flow.Model;
using Telerik.Windows.Documents.Flow.Model.Styles;
using Telerik.Windows.Documents.Primitives;
using FixedPdf = Telerik.Windows.Documents.Fixed.FormatProviders.Pdf;
using Matrix = System.Windows.Media.Matrix;

namespace Telerik.Windows.Documents.Flow.FormatProviders.Pdf
{
    public class PdfFormatProvider : IFormatProvider<RadFlowDocument>
    {
        public RadFlowDocument Import(Stream input)
        {
            throw new NotSupportedException("Reading PDF files into flow documents is not part of this stand-in.");
        }

        public void Export(RadFlowDocument document, Stream output)
        {
            new FixedPdf.PdfFormatProvider().Export(new Layout(document).Run(), output);
        }

        private sealed class Layout
        {
            // Where headers and footers sit from the page's top and bottom edges.
            private const double HeaderFooterDistance = 48;
            private static readonly Padding DefaultCellPadding = new Padding(7, 0, 7, 0);

            private readonly RadFlowDocument document;
            private readonly RadFixedDocument result = new RadFixedDocument();
            private readonly XGraphics measure = XGraphics.CreateMeasureContext(new XSize(1000, 1000), XGraphicsUnit.Point, XPageDirection.Downwards);
            private readonly Dictionary<string, (FontBase Font, XFont XFont)> fonts = new Dictionary<string, (FontBase, XFont)>();
            private Section section;
            private Header header;
            private Footer footer;
            private FixedContentEditor editor;
            private RadFixedPage page;
            private int pageNumber;

            internal Layout(RadFlowDocument document)
            {
                this.document = document;
            }

            private double Top => section.PageMargins.Top;

            private double Bottom => section.PageSize.Height - section.PageMargins.Bottom;

            internal RadFixedDocument Run()
            {
                foreach (var next in document.Sections)
                {
                    section = next;
                    // A section without headers or footers of its own goes on with those before it.
                    header = section.Headers.Default ?? header;
                    footer = section.Footers.Default ?? footer;
                    NewPage();
                    var y = Top;
                    Blocks(section, section.PageMargins.Left, section.PageSize.Width - section.PageMargins.Left - section.PageMargins.Right, ref y, true, true);
                }
                return result;
            }

            private void NewPage()
            {
                page = result.Pages.AddPage();
                page.Size = section.PageSize;
                editor = new FixedContentEditor(page);
                pageNumber++;
                var x = section.PageMargins.Left;
                var width = section.PageSize.Width - section.PageMargins.Left - section.PageMargins.Right;
                if (header != null)
                {
                    // Headers and footers sit a fixed 48 units (half an inch) from the page edges
                    // in this stub; Telerik uses each section's HeaderTopMargin and
                    // FooterBottomMargin.
                    var y = HeaderFooterDistance;
                    Blocks(header, x, width, ref y, false, true);
                }
                if (footer != null)
                {
                    var height = 0.0;
                    Blocks(footer, x, width, ref height, false, false);
                    var y = section.PageSize.Height - HeaderFooterDistance - height;
                    Blocks(footer, x, width, ref y, false, true);
                }
            }

            // Lays out blocks from y down, moving y past them; draws them only when draw is set. Only
            // the body of a section (paged) goes on to a new page.
            private void Blocks(BlockContainerBase container, double x, double width, ref double y, bool paged, bool draw)
            {
                foreach (var block in container.Blocks)
                {
                    if (block is Paragraph paragraph)
                    {
                        Paragraph(paragraph, x, width, ref y, paged, draw);
                    }
                    else if (block is Table table)
                    {
                        Table(table, x, width, ref y, paged, draw);
                    }
                }
            }

            private sealed class Item
            {
                internal string Text;
                internal FontBase Font;
                internal double FontSize;
                internal System.Drawing.Color Color;
                internal ImageInline Image;
                internal double Width;
                internal double Height;
                internal bool IsSpace;
            }

            private void Paragraph(Paragraph paragraph, double x, double width, ref double y, bool paged, bool draw)
            {
                // Only spacing and indent set on the paragraph itself count here; Telerik's export
                // also takes them from the paragraph's style and the document defaults.
                y += paragraph.Properties.SpacingBefore.LocalValue ?? 0;
                var indent = paragraph.Properties.LeftIndent.LocalValue ?? 0;
                x += indent;
                width -= indent;
                var line = new List<Item>();
                var lineWidth = 0.0;
                var emptyHeight = Font(FlowFormatting.Character(document, new CharacterProperties())).XFont.GetHeight();
                var anyLine = false;
                foreach (var inline in paragraph.Inlines)
                {
                    if (inline is Break brk)
                    {
                        if (line.Count == 0)
                        {
                            line.Add(new Item { Text = string.Empty, Height = emptyHeight, IsSpace = true });
                        }
                        Flush(line, paragraph.TextAlignment, x, width, ref y, paged, draw);
                        anyLine = true;
                        lineWidth = 0;
                        if (brk.BreakType == BreakType.PageBreak && paged)
                        {
                            if (draw)
                            {
                                NewPage();
                            }
                            y = Top;
                        }
                        continue;
                    }
                    foreach (var item in Items(inline))
                    {
                        if (!item.IsSpace && line.Count > 0 && lineWidth + item.Width > width)
                        {
                            Flush(line, paragraph.TextAlignment, x, width, ref y, paged, draw);
                            anyLine = true;
                            lineWidth = 0;
                        }
                        if (item.IsSpace && line.Count == 0 && anyLine)
                        {
                            continue;
                        }
                        line.Add(item);
                        lineWidth += item.Width;
                    }
                }
                if (line.Count > 0 || !anyLine)
                {
                    if (line.Count == 0)
                    {
                        line.Add(new Item { Text = string.Empty, Height = emptyHeight, IsSpace = true });
                    }
                    Flush(line, paragraph.TextAlignment, x, width, ref y, paged, draw);
                }
                y += paragraph.Properties.SpacingAfter.LocalValue ?? 0;
            }

            private IEnumerable<Item> Items(InlineBase inline)
            {
                string text = null;
                CharacterProperties properties = null;
                if (inline is Run run)
                {
                    text = run.Text;
                    properties = run.Properties;
                }
                else if (inline is FieldInfo field)
                {
                    text = field.Code.Trim().StartsWith("PAGE", StringComparison.OrdinalIgnoreCase) ? pageNumber.ToString() : field.Result;
                    properties = field.Properties;
                }
                else if (inline is ImageInline image)
                {
                    yield return new Item { Image = image, Width = image.Size.Width, Height = image.Size.Height };
                    yield break;
                }
                if (string.IsNullOrEmpty(text))
                {
                    yield break;
                }
                var format = FlowFormatting.Character(document, properties);
                var font = Font(format);
                // Line ends in the text go with the line breaks around them.
                foreach (var piece in Regex.Split(text.Replace("\r", "").Replace("\n", " "), @"(\s+)"))
                {
                    if (piece.Length == 0)
                    {
                        continue;
                    }
                    yield return new Item
                    {
                        Text = piece,
                        Font = font.Font,
                        FontSize = format.FontSize,
                        Color = format.Color,
                        Width = measure.MeasureString(piece, font.XFont).Width,
                        Height = font.XFont.GetHeight(),
                        IsSpace = piece.Trim().Length == 0
                    };
                }
            }

            private (FontBase Font, XFont XFont) Font(FlowFormatting format)
            {
                var key = format.FontFamily + "|" + format.Bold + "|" + format.Italic + "|" + format.FontSize;
                if (!fonts.TryGetValue(key, out var font))
                {
                    if (!FontsRepository.TryCreateFont(new System.Windows.Media.FontFamily(format.FontFamily),
                        format.Italic ? System.Windows.FontStyles.Italic : System.Windows.FontStyles.Normal,
                        format.Bold ? System.Windows.FontWeights.Bold : System.Windows.FontWeights.Normal, out var fontBase))
                    {
                        fontBase = FontBase.Default;
                    }
                    font = (fontBase, fontBase.ToXFont(format.FontSize));
                    fonts[key] = font;
                }
                return font;
            }

            private void Flush(List<Item> line, Alignment alignment, double x, double width, ref double y, bool paged, bool draw)
            {
                while (line.Count > 1 && line[line.Count - 1].IsSpace)
                {
                    line.RemoveAt(line.Count - 1);
                }
                var height = line.Max(i => i.Height);
                var used = line.Sum(i => i.Width);
                if (paged && y + height > Bottom && y > Top)
                {
                    if (draw)
                    {
                        NewPage();
                    }
                    y = Top;
                }
                if (draw)
                {
                    // Justified text falls through to flush left here; Telerik's PDF export
                    // spreads justified lines across the available width.
                    var left = alignment == Alignment.Center ? x + (width - used) / 2
                        : alignment == Alignment.Right ? x + width - used
                        : x;
                    foreach (var item in line)
                    {
                        var top = y + height - item.Height;
                        editor.Position = new MatrixPosition(new Matrix(1, 0, 0, 1, left, top));
                        if (item.Image != null)
                        {
                            editor.DrawImage(new MemoryStream(item.Image.Data), item.Image.Size);
                        }
                        else if (!item.IsSpace)
                        {
                            editor.TextProperties.Font = item.Font;
                            editor.TextProperties.FontSize = item.FontSize;
                            editor.GraphicProperties.FillColor = new RgbColor(item.Color.A, item.Color.R, item.Color.G, item.Color.B);
                            editor.DrawText(item.Text);
                        }
                        left += item.Width;
                    }
                    editor.Position = new MatrixPosition();
                }
                y += height;
                line.Clear();
            }

            private void Table(Table table, double x, double width, ref double y, bool paged, bool draw)
            {
                var style = document.StyleRepository.GetStyle(table.StyleId);
                var columns = ColumnWidths(table, width);
                foreach (var row in table.Rows)
                {
                    var height = 0.0;
                    for (var j = 0; j < row.Cells.Count; j++)
                    {
                        var padding = CellPadding(row.Cells[j], style);
                        var content = 0.0;
                        Blocks(row.Cells[j], 0, Math.Max(1, columns[j] - padding.Left - padding.Right), ref content, false, false);
                        height = Math.Max(height, content + padding.Top + padding.Bottom);
                    }
                    if (paged && y + height > Bottom && y > Top)
                    {
                        if (draw)
                        {
                            NewPage();
                        }
                        y = Top;
                    }
                    if (draw)
                    {
                        var left = x;
                        for (var j = 0; j < row.Cells.Count; j++)
                        {
                            Cell(row.Cells[j], style, left, y, columns[j], height);
                            left += columns[j];
                        }
                    }
                    y += height;
                }
            }

            private void Cell(TableCell cell, Style tableStyle, double x, double y, double width, double height)
            {
                var background = cell.Properties.BackgroundColor.LocalValue;
                if (background != null)
                {
                    var color = background.LocalValue;
                    editor.GraphicProperties.IsFilled = true;
                    editor.GraphicProperties.IsStroked = false;
                    editor.GraphicProperties.FillColor = new RgbColor(color.A, color.R, color.G, color.B);
                    editor.DrawRectangle(new System.Windows.Rect(x, y, width, height));
                }
                var padding = CellPadding(cell, tableStyle);
                var content = 0.0;
                var innerWidth = Math.Max(1, width - padding.Left - padding.Right);
                Blocks(cell, 0, innerWidth, ref content, false, false);
                var top = y + padding.Top;
                if (cell.VerticalAlignment == VerticalAlignment.Center)
                {
                    top += (height - padding.Top - padding.Bottom - content) / 2;
                }
                else if (cell.VerticalAlignment == VerticalAlignment.Bottom)
                {
                    top += height - padding.Top - padding.Bottom - content;
                }
                Blocks(cell, x + padding.Left, innerWidth, ref top, false, true);
                var cellBorders = cell.Properties.Borders.LocalValue ?? tableStyle?.TableCellProperties.Borders.LocalValue;
                var tableBorders = tableStyle?.TableProperties.Borders.LocalValue;
                Line(cellBorders?.Top ?? tableBorders?.Top, x, y, x + width, y);
                Line(cellBorders?.Bottom ?? tableBorders?.Bottom, x, y + height, x + width, y + height);
                Line(cellBorders?.Left ?? tableBorders?.Left, x, y, x, y + height);
                Line(cellBorders?.Right ?? tableBorders?.Right, x + width, y, x + width, y + height);
            }

            private void Line(Border border, double x1, double y1, double x2, double y2)
            {
                if (border == null || border.Style == BorderStyle.None || border.Thickness <= 0)
                {
                    return;
                }
                var color = border.Color?.LocalValue ?? System.Windows.Media.Colors.Black;
                editor.GraphicProperties.IsStroked = true;
                editor.GraphicProperties.IsFilled = false;
                editor.GraphicProperties.StrokeThickness = border.Thickness;
                editor.GraphicProperties.StrokeColor = new RgbColor(color.A, color.R, color.G, color.B);
                editor.DrawLine(new System.Windows.Point(x1, y1), new System.Windows.Point(x2, y2));
            }

            private static Padding CellPadding(TableCell cell, Style tableStyle)
            {
                return cell.Properties.Padding.LocalValue ?? tableStyle?.TableCellProperties.Padding.LocalValue ?? tableStyle?.TableProperties.TableCellPadding.LocalValue ?? DefaultCellPadding;
            }

            // Fixed widths stand; percentages are of the available width; the rest share what is left.
            // A table wider than the page is narrowed to fit.
            private static double[] ColumnWidths(Table table, double available)
            {
                var count = table.Rows.Select(r => r.Cells.Count).DefaultIfEmpty(0).Max();
                var widths = new double[count];
                var auto = new bool[count];
                for (var j = 0; j < count; j++)
                {
                    var width = 0.0;
                    foreach (var row in table.Rows.Where(r => r.Cells.Count > j))
                    {
                        var preferred = row.Cells[j].PreferredWidth;
                        if (preferred == null || preferred.Type == TableWidthUnitType.Auto)
                        {
                            continue;
                        }
                        width = Math.Max(width, preferred.Type == TableWidthUnitType.Percent ? available * preferred.Value / 100 : preferred.Value);
                    }
                    widths[j] = width;
                    auto[j] = width <= 0;
                }
                var autoCount = auto.Count(a => a);
                if (autoCount > 0)
                {
                    var share = Math.Max(20, (available - widths.Sum()) / autoCount);
                    for (var j = 0; j < count; j++)
                    {
                        if (auto[j])
                        {
                            widths[j] = share;
                        }
                    }
                }
                var total = widths.Sum();
                if (total > available && total > 0)
                {
                    for (var j = 0; j < count; j++)
                    {
                        widths[j] *= available / total;
                    }
                }
                return widths;
            }
        }
    }
}
