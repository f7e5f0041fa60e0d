// Stands in for Telerik.Windows.Documents.Flow.FormatProviders.Docx.DocxFormatProvider: writes a
// RadFlowDocument as a Word (DOCX) file through DocumentFormat.OpenXml. Each run is written with the
// formatting its style and its own properties give it; tables take the borders and cell padding of their
// table style. Device-independent units become twentieths of a point (15 to a unit).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using DocumentFormat.OpenXml;
using DocumentFormat.OpenXml.Packaging;
using DocumentFormat.OpenXml.Wordprocessing;
using Telerik.Windows.Documents.Common.FormatProviders;
using Telerik.Windows.Documents.Flow.Model;
using Telerik.Windows.Documents.Flow.Model.Styles;
using A = DocumentFormat.OpenXml.Drawing;
using DW = DocumentFormat.OpenXml.Drawing.Wordprocessing;
using PIC = DocumentFormat.OpenXml.Drawing.Pictures;
using FlowModel = Telerik.Windows.Documents.Flow.Model;
using W = DocumentFormat.OpenXml.Wordprocessing;

namespace Telerik.Windows.Documents.Flow.FormatProviders.Docx
{
    public class DocxFormatProvider : IFormatProvider<RadFlowDocument>
    {
        public RadFlowDocument Import(Stream input)
        {
            // Telerik's DocxFormatProvider reads DOCX files into a RadFlowDocument; this stub
            // throws NotSupportedException for any input instead.
            throw new NotSupportedException("Reading DOCX files is not part of this stand-in.");
        }

        public void Export(RadFlowDocument document, Stream output)
        {
            // OpenXml needs a seekable stream; a file stream opened for writing only is written at the end.
            using (var buffer = new MemoryStream())
            {
                using (var package = WordprocessingDocument.Create(buffer, WordprocessingDocumentType.Document))
                {
                    new Writer(document, package).Write();
                }
                buffer.Position = 0;
                buffer.CopyTo(output);
            }
        }

        private sealed class Writer
        {
            private readonly RadFlowDocument document;
            private readonly WordprocessingDocument package;
            private readonly MainDocumentPart main;
            private uint nextId = 1;

            internal Writer(RadFlowDocument document, WordprocessingDocument package)
            {
                this.document = document;
                this.package = package;
                main = package.AddMainDocumentPart();
            }

            internal void Write()
            {
                var body = new Body();
                var sections = document.Sections.ToList();
                for (var i = 0; i < sections.Count; i++)
                {
                    var section = sections[i];
                    foreach (var element in Blocks(section, main))
                    {
                        body.Append(element);
                    }
                    var properties = SectionProperties(section);
                    if (i < sections.Count - 1)
                    {
                        // A section other than the last ends with a paragraph carrying its properties.
                        body.Append(new W.Paragraph(new W.ParagraphProperties(properties)));
                    }
                    else
                    {
                        body.Append(properties);
                    }
                }
                main.Document = new Document(body);
                main.Document.Save();
            }

            private W.SectionProperties SectionProperties(Section section)
            {
                var properties = new W.SectionProperties();
                // Only the default header and footer are written; Telerik's provider also writes a
                // section's first-page and even-page headers and footers.
                if (section.Headers.Default != null)
                {
                    var part = main.AddNewPart<HeaderPart>();
                    part.Header = new W.Header(Blocks(section.Headers.Default, part));
                    part.Header.Save();
                    properties.Append(new HeaderReference { Type = HeaderFooterValues.Default, Id = main.GetIdOfPart(part) });
                }
                if (section.Footers.Default != null)
                {
                    var part = main.AddNewPart<FooterPart>();
                    part.Footer = new W.Footer(Blocks(section.Footers.Default, part));
                    part.Footer.Save();
                    properties.Append(new FooterReference { Type = HeaderFooterValues.Default, Id = main.GetIdOfPart(part) });
                }
                var pageSize = new PageSize
                {
                    Width = (UInt32Value)(uint)Twips(section.PageSize.Width),
                    Height = (UInt32Value)(uint)Twips(section.PageSize.Height)
                };
                if (section.PageOrientation == Telerik.Windows.Documents.Model.PageOrientation.Landscape)
                {
                    pageSize.Orient = PageOrientationValues.Landscape;
                }
                properties.Append(pageSize);
                // Header and Footer distances are a fixed 720 twips (half an inch) in this stub;
                // Telerik's provider writes the section's own HeaderTopMargin and
                // FooterBottomMargin.
                properties.Append(new PageMargin
                {
                    Left = (UInt32Value)(uint)Twips(section.PageMargins.Left),
                    Top = Twips(section.PageMargins.Top),
                    Right = (UInt32Value)(uint)Twips(section.PageMargins.Right),
                    Bottom = Twips(section.PageMargins.Bottom),
                    Header = 720,
                    Footer = 720
                });
                return properties;
            }

            // A cell or header must hold a paragraph, even an empty one.
            private List<OpenXmlElement> Blocks(BlockContainerBase container, OpenXmlPart part)
            {
                var elements = new List<OpenXmlElement>();
                foreach (var block in container.Blocks)
                {
                    if (block is FlowModel.Paragraph paragraph)
                    {
                        elements.Add(Paragraph(paragraph, part));
                    }
                    else if (block is FlowModel.Table table)
                    {
                        elements.Add(Table(table, part));
                        // Word does not let a table end a cell, header or document without a paragraph after it.
                        elements.Add(new W.Paragraph());
                    }
                }
                if (elements.Count == 0 || !(elements[elements.Count - 1] is W.Paragraph))
                {
                    elements.Add(new W.Paragraph());
                }
                return elements;
            }

            private W.Paragraph Paragraph(FlowModel.Paragraph paragraph, OpenXmlPart part)
            {
                var result = new W.Paragraph();
                // No paragraph style reference is written, and only the spacing and indent set on
                // the paragraph itself are kept; Telerik's provider writes the paragraph's style
                // ID and puts the style definitions in the styles part.
                var properties = new W.ParagraphProperties();
                var justification = paragraph.TextAlignment == Alignment.Center ? JustificationValues.Center
                    : paragraph.TextAlignment == Alignment.Right ? JustificationValues.Right
                    : paragraph.TextAlignment == Alignment.Justified ? JustificationValues.Both
                    : JustificationValues.Left;
                properties.Append(new SpacingBetweenLines
                {
                    Before = Twips(paragraph.Properties.SpacingBefore.LocalValue ?? 0).ToString(),
                    After = Twips(paragraph.Properties.SpacingAfter.LocalValue ?? 0).ToString()
                });
                if (paragraph.Properties.LeftIndent.LocalValue.HasValue)
                {
                    properties.Append(new Indentation { Left = Twips(paragraph.Properties.LeftIndent.LocalValue.Value).ToString() });
                }
                properties.Append(new Justification { Val = justification });
                result.Append(properties);
                foreach (var inline in paragraph.Inlines)
                {
                    switch (inline)
                    {
                        case FlowModel.Run run:
                            result.Append(new W.Run(RunProperties(run.Properties), new Text(run.Text ?? string.Empty) { Space = SpaceProcessingModeValues.Preserve }));
                            break;
                        case FlowModel.Break brk:
                            result.Append(new W.Run(brk.BreakType == FlowModel.BreakType.PageBreak ? new W.Break { Type = BreakValues.Page }
                                : brk.BreakType == FlowModel.BreakType.ColumnBreak ? new W.Break { Type = BreakValues.Column }
                                : new W.Break()));
                            break;
                        case FlowModel.BookmarkRangeStart start:
                            result.Append(new BookmarkStart { Id = BookmarkId(start.Bookmark), Name = start.Bookmark.Name });
                            break;
                        case FlowModel.BookmarkRangeEnd end:
                            result.Append(new BookmarkEnd { Id = BookmarkId(end.Bookmark) });
                            break;
                        case FlowModel.FieldInfo field:
                            result.Append(new SimpleField(new W.Run(RunProperties(field.Properties), new Text(field.Result ?? string.Empty))) { Instruction = " " + field.Code + " " });
                            break;
                        case FlowModel.ImageInline image:
                            result.Append(new W.Run(Drawing(image, part)));
                            break;
                    }
                }
                return result;
            }

            private readonly Dictionary<FlowModel.Bookmark, string> bookmarkIds = new Dictionary<FlowModel.Bookmark, string>();

            private string BookmarkId(FlowModel.Bookmark bookmark)
            {
                if (!bookmarkIds.TryGetValue(bookmark, out var id))
                {
                    id = (bookmarkIds.Count + 1).ToString();
                    bookmarkIds[bookmark] = id;
                }
                return id;
            }

            private W.RunProperties RunProperties(CharacterProperties local)
            {
                // Formatting is resolved into every run and no styles part is written; Telerik's
                // provider writes the document's styles and a style reference on each run that has
                // one.
                var format = FlowFormatting.Character(document, local);
                var properties = new W.RunProperties();
                properties.Append(new RunFonts { Ascii = format.FontFamily, HighAnsi = format.FontFamily, ComplexScript = format.FontFamily });
                if (format.Bold)
                {
                    properties.Append(new Bold());
                }
                if (format.Italic)
                {
                    properties.Append(new Italic());
                }
                properties.Append(new W.Color { Val = Hex(format.Color) });
                properties.Append(new FontSize { Val = ((int)Math.Round(format.FontSize * 1.5)).ToString() });
                return properties;
            }

            private W.Table Table(FlowModel.Table table, OpenXmlPart part)
            {
                var style = document.StyleRepository.GetStyle(table.StyleId);
                var result = new W.Table();
                // The table is always auto width and carries no style reference; Telerik's
                // provider writes the table's preferred width and its style ID.
                var properties = new W.TableProperties(new TableWidth { Type = TableWidthUnitValues.Auto, Width = "0" });
                var borders = style?.TableProperties.Borders.LocalValue;
                if (borders != null)
                {
                    properties.Append(new W.TableBorders(
                        BorderOf<TopBorder>(borders.Top), BorderOf<LeftBorder>(borders.Left), BorderOf<BottomBorder>(borders.Bottom),
                        BorderOf<RightBorder>(borders.Right), BorderOf<InsideHorizontalBorder>(borders.InsideHorizontal), BorderOf<InsideVerticalBorder>(borders.InsideVertical)));
                }
                var padding = style?.TableProperties.TableCellPadding.LocalValue;
                if (padding.HasValue)
                {
                    properties.Append(new TableCellMarginDefault(
                        new TopMargin { Width = Twips(padding.Value.Top).ToString(), Type = TableWidthUnitValues.Dxa },
                        new TableCellLeftMargin { Width = (short)Twips(padding.Value.Left), Type = TableWidthValues.Dxa },
                        new BottomMargin { Width = Twips(padding.Value.Bottom).ToString(), Type = TableWidthUnitValues.Dxa },
                        new TableCellRightMargin { Width = (short)Twips(padding.Value.Right), Type = TableWidthValues.Dxa }));
                }
                result.Append(properties);
                var columns = table.Rows.Select(r => r.Cells.Count).DefaultIfEmpty(0).Max();
                var grid = new TableGrid();
                for (var j = 0; j < columns; j++)
                {
                    grid.Append(new GridColumn());
                }
                result.Append(grid);
                foreach (var row in table.Rows)
                {
                    var tableRow = new W.TableRow();
                    foreach (var cell in row.Cells)
                    {
                        tableRow.Append(Cell(cell, style, part));
                    }
                    if (row.Cells.Count == 0)
                    {
                        tableRow.Append(new W.TableCell(new W.Paragraph()));
                    }
                    result.Append(tableRow);
                }
                return result;
            }

            private W.TableCell Cell(FlowModel.TableCell cell, FlowModel.Styles.Style tableStyle, OpenXmlPart part)
            {
                var properties = new W.TableCellProperties();
                var width = cell.PreferredWidth;
                if (width == null || width.Type == TableWidthUnitType.Auto)
                {
                    properties.Append(new TableCellWidth { Type = TableWidthUnitValues.Auto, Width = "0" });
                }
                else if (width.Type == TableWidthUnitType.Percent)
                {
                    properties.Append(new TableCellWidth { Type = TableWidthUnitValues.Pct, Width = ((int)(width.Value * 50)).ToString() });
                }
                else
                {
                    properties.Append(new TableCellWidth { Type = TableWidthUnitValues.Dxa, Width = Twips(width.Value).ToString() });
                }
                var borders = cell.Properties.Borders.LocalValue ?? tableStyle?.TableCellProperties.Borders.LocalValue;
                if (borders != null)
                {
                    properties.Append(new W.TableCellBorders(BorderOf<TopBorder>(borders.Top), BorderOf<LeftBorder>(borders.Left), BorderOf<BottomBorder>(borders.Bottom), BorderOf<RightBorder>(borders.Right)));
                }
                var background = cell.Properties.BackgroundColor.LocalValue;
                if (background != null)
                {
                    properties.Append(new Shading { Val = ShadingPatternValues.Clear, Color = "auto", Fill = Hex(background.ToDrawingColor()) });
                }
                var wrap = cell.Properties.CanWrapContent.LocalValue ?? tableStyle?.TableCellProperties.CanWrapContent.LocalValue;
                if (wrap == false)
                {
                    properties.Append(new NoWrap());
                }
                var padding = cell.Properties.Padding.LocalValue;
                if (padding.HasValue)
                {
                    properties.Append(new TableCellMargin(
                        new TopMargin { Width = Twips(padding.Value.Top).ToString(), Type = TableWidthUnitValues.Dxa },
                        new LeftMargin { Width = Twips(padding.Value.Left).ToString(), Type = TableWidthUnitValues.Dxa },
                        new BottomMargin { Width = Twips(padding.Value.Bottom).ToString(), Type = TableWidthUnitValues.Dxa },
                        new RightMargin { Width = Twips(padding.Value.Right).ToString(), Type = TableWidthUnitValues.Dxa }));
                }
                properties.Append(new TableCellVerticalAlignment
                {
                    Val = cell.VerticalAlignment == FlowModel.Styles.VerticalAlignment.Center ? TableVerticalAlignmentValues.Center
                        : cell.VerticalAlignment == FlowModel.Styles.VerticalAlignment.Bottom ? TableVerticalAlignmentValues.Bottom
                        : TableVerticalAlignmentValues.Top
                });
                var result = new W.TableCell(properties);
                foreach (var element in Blocks(cell, part))
                {
                    result.Append(element);
                }
                return result;
            }

            private static T BorderOf<T>(FlowModel.Styles.Border border) where T : BorderType, new()
            {
                var result = new T();
                if (border == null || border.Style == BorderStyle.None)
                {
                    result.Val = BorderValues.Nil;
                    return result;
                }
                result.Val = border.Style == BorderStyle.Dotted ? BorderValues.Dotted
                    : border.Style == BorderStyle.Dashed ? BorderValues.Dashed
                    : border.Style == BorderStyle.Double ? BorderValues.Double
                    : BorderValues.Single;
                // Border widths are eighths of a point.
                result.Size = (UInt32Value)(uint)Math.Max(2, Math.Round(border.Thickness * 72 / 96 * 8));
                result.Color = border.Color == null ? "auto" : Hex(border.Color.ToDrawingColor());
                return result;
            }

            private Drawing Drawing(FlowModel.ImageInline image, OpenXmlPart part)
            {
                var type = string.Equals(image.Extension, "jpg", StringComparison.OrdinalIgnoreCase) || string.Equals(image.Extension, "jpeg", StringComparison.OrdinalIgnoreCase)
                    ? ImagePartType.Jpeg
                    : string.Equals(image.Extension, "gif", StringComparison.OrdinalIgnoreCase) ? ImagePartType.Gif
                    : string.Equals(image.Extension, "bmp", StringComparison.OrdinalIgnoreCase) ? ImagePartType.Bmp
                    : ImagePartType.Png;
                ImagePart imagePart;
                if (part is HeaderPart header)
                {
                    imagePart = header.AddImagePart(type);
                }
                else if (part is FooterPart footer)
                {
                    imagePart = footer.AddImagePart(type);
                }
                else
                {
                    imagePart = main.AddImagePart(type);
                }
                using (var data = new MemoryStream(image.Data))
                {
                    imagePart.FeedData(data);
                }
                var relationshipId = part.GetIdOfPart(imagePart);
                // English Metric Units: 9525 to a device-independent unit.
                var cx = (long)(image.Size.Width * 9525);
                var cy = (long)(image.Size.Height * 9525);
                var id = nextId++;
                var name = "Picture " + id;
                return new Drawing(
                    new DW.Inline(
                        new DW.Extent { Cx = cx, Cy = cy },
                        new DW.EffectExtent { LeftEdge = 0L, TopEdge = 0L, RightEdge = 0L, BottomEdge = 0L },
                        new DW.DocProperties { Id = id, Name = name },
                        new DW.NonVisualGraphicFrameDrawingProperties(new A.GraphicFrameLocks { NoChangeAspect = true }),
                        new A.Graphic(
                            new A.GraphicData(
                                new PIC.Picture(
                                    new PIC.NonVisualPictureProperties(
                                        new PIC.NonVisualDrawingProperties { Id = 0U, Name = name + "." + image.Extension },
                                        new PIC.NonVisualPictureDrawingProperties()),
                                    new PIC.BlipFill(
                                        new A.Blip { Embed = relationshipId },
                                        new A.Stretch(new A.FillRectangle())),
                                    new PIC.ShapeProperties(
                                        new A.Transform2D(new A.Offset { X = 0L, Y = 0L }, new A.Extents { Cx = cx, Cy = cy }),
                                        new A.PresetGeometry(new A.AdjustValueList()) { Preset = A.ShapeTypeValues.Rectangle })))
                            { Uri = "http://schemas.openxmlformats.org/drawingml/2006/picture" }))
                    {
                        DistanceFromTop = 0U,
                        DistanceFromBottom = 0U,
                        DistanceFromLeft = 0U,
                        DistanceFromRight = 0U
                    });
            }

            private static int Twips(double units) => (int)Math.Round(units * 15);

            private static string Hex(System.Drawing.Color color) => color.R.ToString("X2") + color.G.ToString("X2") + color.B.ToString("X2");
        }
    }
}
