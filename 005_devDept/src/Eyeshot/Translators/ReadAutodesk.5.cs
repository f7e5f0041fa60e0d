/*
 * Converts AutoCAD entities read through Teigha into Eyeshot entities, covering three-point and
 * two-line angular dimensions, four-corner solids and boundary-representation bodies. Each
 * converter reads the source geometry and builds the Eyeshot entity. It then finishes with
 * SetEntityAttributes, which copies visibility, layer, line weight, color, linetype and XData
 * using the import state held in ReadEntityData. Dimension strings pass through
 * ApplyDimensionText, which relies on ParseMTextFormatting and CleanMTextFormatting to drop MText
 * control codes and pick a width factor. Smaller helpers build or rotate planes from OCS vectors
 * and angles.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Text;
using System.Windows.Forms;

using Teigha.DatabaseServices;

namespace devDept.Eyeshot.Translators
{
	/// <summary>
	/// Imports an AutoCAD file.
	/// </summary>
	public partial class ReadAutodesk : ReadFileAsyncWithBlocksAndLayers
	{
		#region If Autodesk.AutoCAD DLLs are available

		/// <summary>
		/// Builds an AngularDim from the dimension's center, its two extension-line points and its
		/// text position, unless TryExplodeDimension already produced a replacement entity. In that
		/// case the replacement is returned as is, and no attributes are set here.
		/// </summary>
		Entities.Entity ConvertPoint3AngularDimension(Teigha.DatabaseServices.Entity e, ReadEntityData t)
		{
			Point3AngularDimension q = e as Point3AngularDimension;
			Entities.Entity ret;
			if (TryExplodeDimension(t, out ret, q))
				return ret;

			var va1 = q.CenterPoint;
			Geometry.Point3D P;
			P = new Geometry.Point3D(va1.ToArray());

			var va2 = q.XLine1Point;
			Geometry.Point3D P1;
			P1 = new Geometry.Point3D(va2.ToArray());

			var va3 = q.XLine2Point;
			Geometry.Point3D P2;
			P2 = new Geometry.Point3D(va3.ToArray());

			var va4 = q.TextPosition;
			Geometry.Point3D Pt;
			Pt = new Geometry.Point3D(va4.ToArray());

			// The dimension plane is rebuilt from the Teigha coordinate system (origin, X and Y
			// axes), so the Eyeshot dimension lies in the same plane as the source.
			var cs = q.GetPlane().GetCoordinateSystem();
			var va5 = cs.Origin;
			Geometry.Point3D o = new Geometry.Point3D(va5.ToArray());
			var va6 = cs.Xaxis;
			Geometry.Vector3D xax = new Geometry.Vector3D(va6.ToArray());
			var va7 = cs.Yaxis;
			Entities.AngularDim d = new Entities.AngularDim(new Geometry.Plane(o, xax, new Geometry.Vector3D(va7.ToArray())), P, P1, P2, Pt, q.Dimtxt);

			// Custom Precision or LinearScale
			var ds1 = AttributeVisibilityConverter.cu(d, q);
			try
			{
				d.Precision = ds1.Dimadec;
				d.LinearScale = ds1.Dimlfac;
			}
			finally
			{
				if (ds1 != null)
					ds1.Dispose();
			}

			// Prefix, Text, Suffix
			ApplyDimensionText(d, q.Prefix, q.DimensionText, q.Suffix);

			// Attributes are applied last, after all geometry and text are set on the dimension.
			SetEntityAttributes(d, q, t);

			return d;
		}

		/// <summary>
		/// Two-line variant: each extension line is taken as a start/end pair and passed to
		/// AngularDim as an Eyeshot Line, together with the arc point that places the dimension
		/// arc.
		/// </summary>
		Entities.Entity ConvertLineAngularDimension(Teigha.DatabaseServices.Entity e, ReadEntityData t)
		{
			LineAngularDimension2 q = e as LineAngularDimension2;
			Entities.Entity ret;
			if (TryExplodeDimension(t, out ret, q))
				return ret;

			var va1 = q.ArcPoint;
			Geometry.Point3D ArcP;
			ArcP = new Geometry.Point3D(va1.ToArray());

			var va2 = q.XLine1Start;
			Geometry.Point3D P1, P2;
			P1 = new Geometry.Point3D(va2.ToArray());

			var va3 = q.XLine1End;
			P2 = new Geometry.Point3D(va3.ToArray());
			var va4 = q.XLine2Start;

			Geometry.Point3D P3, P4;
			P3 = new Geometry.Point3D(va4.ToArray());
			var va5 = q.XLine2End;

			P4 = new Geometry.Point3D(va5.ToArray());
			// UpdateDefaultTextPosition runs before TextPosition is read, so the position copied
			// below is the one after that update.
			UpdateDefaultTextPosition(q);

			var va6 = q.TextPosition;
			Geometry.Point3D Pt;
			Pt = new Geometry.Point3D(va6.ToArray());

			var cs = q.GetPlane().GetCoordinateSystem();
			var va7 = cs.Origin;
			Geometry.Point3D o = new Geometry.Point3D(va7.ToArray());
			var va8 = cs.Xaxis;
			Geometry.Vector3D xax = new Geometry.Vector3D(va8.ToArray());
			var va9 = cs.Yaxis;
			Geometry.Plane plane = new Geometry.Plane(o, xax, new Geometry.Vector3D(va9.ToArray()));
			Entities.Line l1 = new Entities.Line(P1, P2);
			Entities.Line l2 = new Entities.Line(P3, P4);

			Entities.AngularDim d = new Entities.AngularDim(plane, l1, l2, ArcP, Pt, q.Dimtxt);

			//Custom Precision or LinearScale
			var ds1 = AttributeVisibilityConverter.cu(d, q);
			try
			{
				d.Precision = ds1.Dimadec;
				d.LinearScale = ds1.Dimlfac;
			}
			finally
			{
				if (ds1 != null)
					ds1.Dispose();
			}

			// Prefix, Text, Suffix
			ApplyDimensionText(d, q.Prefix, q.DimensionText, q.Suffix);

			SetEntityAttributes(d, q, t);

			return d;
		}

		/// <summary>
		/// Wraps the Teigha entity in EntityAttributes and forwards to ApplyAttributeSet, which
		/// does the actual mapping.
		/// </summary>
		internal void SetEntityAttributes(Entities.IEntity e, Teigha.DatabaseServices.Entity t, ReadEntityData x)
		{
			EntityAttributes w = new EntityAttributes(t);
			ApplyAttributeSet(e, w, x);
		}

		/// <summary>
		/// Maps each source attribute to its Eyeshot counterpart. Layer, line weight and color each
		/// resolve to byLayer, byBlock or byEntity, and only byEntity also copies a concrete value.
		/// </summary>
		internal void ApplyAttributeSet(Entities.IEntity e, EntityAttributes t, ReadEntityData x)
		{
			e.Visible = t.gr();

			// The layer name is stored on both the entity and x.testLayer. If the layer was not
			// imported, the entity falls back to the first layer in Layers, which therefore must
			// not be empty.
			e.LayerName = x.testLayer.Name = t.gs();
			if (!Layers.Contains(e.LayerName)) // first searches on already imported layers
				e.LayerName = Layers[0].Name;

			LineWeight lw = t.gt();
			if (lw == LineWeight.ByLayer)
				e.LineWeightMethod = colorMethodType.byLayer;
			else if (lw == LineWeight.ByBlock)
				e.LineWeightMethod = colorMethodType.byBlock;
			else
			{
				e.LineWeightMethod = colorMethodType.byEntity;
				e.LineWeight = WriteAutodesk.ho(lw);
			}

			// ByBlock is tested before ByLayer; any other color is copied as an opaque RGB value,
			// and the alpha is not carried over.
			if (t.gu().IsByBlock)
				e.ColorMethod = colorMethodType.byBlock;
			else if (t.gu().IsByLayer)
				e.ColorMethod = colorMethodType.byLayer;
			else
			{
				e.ColorMethod = colorMethodType.byEntity;
				Teigha.Colors.Color c = t.gu();
				e.Color = Color.FromArgb((int)c.Red, (int)c.Green, (int)c.Blue);
			}

			// The linetype name is upper-cased before it is compared with the ByBlock, ByLayer and
			// ByEntity constants. A name that matches none of them and is not in importedLinetypes
			// leaves LineTypeMethod and LineTypeName unchanged.
			switch (t.gv().ToUpper())
			{
				case LinetypeTableRecord.ByBlock:
					e.LineTypeMethod = colorMethodType.byBlock;
					break;
				case LinetypeTableRecord.ByLayer:
					e.LineTypeMethod = colorMethodType.byLayer;
					break;
				case LinetypeTableRecord.ByEntity:
					e.LineTypeMethod = colorMethodType.byEntity;
					e.LineTypeName = null;
					break;
				default:
					if (x.importedLinetypes.Contains(t.gv()))
					{
						e.LineTypeMethod = colorMethodType.byEntity;
						e.LineTypeName = t.gv();
					}
					break;
			}

			e.LineTypeScale = (float)t.gw();

			var rb = t.gx();

			// XData is only read when gx returns a buffer. Every typed value is copied as a (type
			// code, value) pair, and an empty result leaves XData null rather than as an empty
			// list.
			if (rb != null)
			{
				ResultBuffer result = t.gv(String.Empty);
				e.XData = new List<KeyValuePair<short, object>>();
				ResultBufferEnumerator resultEnumerator = result.GetEnumerator();
				while (resultEnumerator.MoveNext())
				{
					TypedValue tv = resultEnumerator.Current;
					e.XData.Add(new KeyValuePair<short, object>(tv.TypeCode, tv.Value));
				}

				if (e.XData.Count == 0)
					e.XData = null;
			}
		}

		/// <summary>
		/// Keeps the first occurrence of each point, in input order, comparing with the Point3D ==
		/// operator. It returns false and leaves output null when all points are distinct. The
		/// input must hold at least one point, because i[0] is read unconditionally. Example: [A,
		/// B, A, B] gives output [A, B] and returns true.
		/// </summary>
		bool RemoveDuplicatePoints(Geometry.Point3D[] i, out Geometry.Point3D[] output)
		{
			output = null;

			List<Geometry.Point3D> list = new List<Geometry.Point3D>(2) { i[0] };
			for (int v = 1; v < i.Length; v++)
			{
				int count = 0;
				for (int y = 0; y < list.Count; y++)
					if (i[v] == list[y])
						count++;
				if (count == 0)
					list.Add(i[v]);
			}

			if (list.Count == i.Length)
				return false;

			output = list.ToArray();
			return true;
		}

		/// <summary>
		/// Turns a four-corner solid into a two-triangle Mesh, an extruded mesh, or a Line when
		/// only two distinct corners remain.
		/// </summary>
		Entities.Entity ConvertSolid(Teigha.DatabaseServices.Entity e, ReadEntityData t, StringBuilder d)
		{
			Teigha.DatabaseServices.Solid sol = e as Teigha.DatabaseServices.Solid;
			Entities.Mesh aux = new Entities.Mesh();

			aux.Vertices = new Geometry.Point3D[4];
			// GetPointAt is read for indices 0 to 3. The corners keep their source order, and
			// every triangulation below relies on that order.
			for (short x = 0; x < 4; x++)
			{
				var v = sol.GetPointAt(x);
				aux.Vertices[x] = new Geometry.Point3D(v.ToArray());
			}

			Geometry.Plane plane;
			Geometry.Point3D[] vert;
			Geometry.Point3D[] v3;

			// Only the two-distinct-corner case is handled specially. With three distinct corners
			// the original four vertices, duplicate included, continue into the triangulation
			// below.
			if (RemoveDuplicatePoints(aux.Vertices, out vert))
			{
				if (vert.Length == 2)
				{
					errorLog.AppendLine($"Solid object with handle {GetHandle(e)} had only 2 vertices. A line is imported instead.");
					Entities.Entity line = new Entities.Line(vert[0], vert[1]);
					SetEntityAttributes(line, sol, t);
					return line;
				}
			}

			var cs1 = sol.Normal;
			var cs2 = sol.Normal;
			var cs3 = sol.Normal;
			// The plane passes through corner 0 and uses the solid's normal as its Z axis.
			plane = new Geometry.Plane(aux.Vertices[0], new Geometry.Vector3D(cs1.X, cs2.Y, cs3.Z));

			int numVertices = aux.Vertices.Length;
			v3 = aux.Vertices;

			bool NormalToz = true;
			// When the normal is not along world Z, the corners are aligned onto the XY plane, so
			// the 2D segment and triangle tests below work on in-plane coordinates. NormalToz
			// records which case applies.
			if (!Geometry.Vector3D.AreParallel(plane.AxisZ, Geometry.Vector3D.AxisZ))
			{
				NormalToz = false;
				Geometry.Align3D al3 = new Geometry.Align3D(plane, Geometry.Plane.XY);

				v3 = new Geometry.Point3D[numVertices];
				for (int i = 0; i < numVertices; i++)
					v3[i] = al3 * aux.Vertices[i];
			}

			Geometry.Segment2D seg1 = new Geometry.Segment2D(v3[0], v3[2]);
			Geometry.Segment2D seg2 = new Geometry.Segment2D(v3[1], v3[3]);

			// If the segment from corner 0 to 2 crosses the segment from 1 to 3, the crossing
			// point becomes vertex 4. Triangles (0,1,4) and (2,3,4) then meet at that point.
			if (Geometry.Segment2D.Intersection(seg1, seg2, out var p1)) // Split into two triangles and find the intersection point using the other 2 vertices. Z will stay as 0.
			{
				Geometry.Point3D p = new Geometry.Point3D(seg2.P0.X, seg2.P0.Y, 0);
				// p starts at seg2.P0 flattened to Z 0 and is kept if PointAt throws. Otherwise
				// the 2D crossing is placed back in 3D, directly when the plane is XY, or through
				// plane.PointAt when it is not.
				try
				{
					p = NormalToz ? new Geometry.Point3D(p1.X, p1.Y, 0) : plane.PointAt(p1);
				}
				catch (Exception) { }

				aux.Vertices = new Geometry.Point3D[] { aux.Vertices[0], aux.Vertices[1], aux.Vertices[2], aux.Vertices[3], p };
				aux.Triangles = new Geometry.IndexTriangle[] { new Geometry.IndexTriangle(0, 1, 4), new Geometry.IndexTriangle(2, 3, 4) };
			}
			else
			{
				// The second test pairs corners 0–1 and 2–3; a crossing there gives triangles
				// (0,2,4) and (1,3,4).
				seg1 = new Geometry.Segment2D(v3[0], v3[1]);
				seg2 = new Geometry.Segment2D(v3[2], v3[3]);

				if (Geometry.Segment2D.Intersection(seg1, seg2, out p1))
				{
					var p = NormalToz ? new Geometry.Point3D(p1.X, p1.Y, 0) : plane.PointAt(p1);

					aux.Vertices = new Geometry.Point3D[] { aux.Vertices[0], aux.Vertices[1], aux.Vertices[2], aux.Vertices[3], p };
					aux.Triangles = new Geometry.IndexTriangle[] { new Geometry.IndexTriangle(0, 2, 4), new Geometry.IndexTriangle(1, 3, 4) };
				}
				else if (sol.Thickness > 0)
				{
					var seg = new Entities.LinearPath(new Geometry.Point3D[] { aux.Vertices[0], aux.Vertices[1], aux.Vertices[3], aux.Vertices[2], aux.Vertices[0] });
					var entity = new Entities.Region(seg, plane);
					aux = entity.ExtrudeAsMesh(sol.Thickness, 0.0, Entities.Mesh.natureType.RichPlain);
				}
				else // Probably contains collinear vertices or concave
				{
					// The two candidate triangles are (0,1,3) and (0,3,2), which together cover
					// the outline 0,1,3,2. Depending on whether any corner tests inside them,
					// either that split or the split (1,3,2) with (0,1,2) is kept.
					bool inside = false;
					foreach (Geometry.Point3D p in v3) // if any point is inside the triangle then the a concave shape is assumed and alternates triangles are shown, otherwise triangles that minimize the area are used.
						if (Geometry.Utility.PointInTriangle(p.X, p.Y, v3[0].X, v3[0].Y, v3[1].X, v3[1].Y, v3[3].X, v3[3].Y) || Geometry.Utility.PointInTriangle(p.X, p.Y, v3[0].X, v3[0].Y, v3[3].X, v3[3].Y, v3[2].X, v3[2].Y))
						{
							inside = true;
							break;
						}
					if (!inside) // Split into two triangles with minimum area
						aux.Triangles = new Geometry.IndexTriangle[] { new Geometry.IndexTriangle(0, 1, 3), new Geometry.IndexTriangle(0, 3, 2) };
					else
						aux.Triangles = new Geometry.IndexTriangle[] { new Geometry.IndexTriangle(1, 3, 2), new Geometry.IndexTriangle(0, 1, 2) };
				}
			}

			SetEntityAttributes(aux, sol, t);

			return aux;
		}
		#endregion

		/// <summary>
		/// Writes the prefix, override text and suffix onto a dimension; an empty string leaves the
		/// matching property untouched. All three strings must be non-null because their Length is
		/// read.
		/// </summary>
		internal static void ApplyDimensionText(Entities.Dimension d, string prefix, string text, string suffix)
		{
			if (prefix.Length > 0)
				d.TextPrefix = CleanMTextFormatting(prefix);
			if (text.Length > 0)
			{
				double[] dimAppendWidth;
				List<string> dimAppendText;
				// Parsing strips MText codes and gathers \W width factors. Only the first text
				// entry and the first width are used, and the cleaned first entry becomes
				// TextOverride.
				ParseMTextFormatting(text, out dimAppendText, out dimAppendWidth);
				if (dimAppendText != null)
					if (dimAppendText.Count > 0)
						text = dimAppendText[0];
				if (dimAppendWidth != null)
					if (dimAppendWidth.Length != 0)
						d.WidthFactor = dimAppendWidth[0];
				d.TextOverride = CleanMTextFormatting(text);
			}
			if (suffix.Length > 0)
				d.TextSuffix = CleanMTextFormatting(suffix);

		}

		/// <summary>
		/// Rewrites the listed paragraph codes to their "i" forms and deletes the \PNG, \PSNG, \PI
		/// and \PLNG markers. Each Replace acts on every occurrence in the string.
		/// </summary>
		internal static string CleanMTextFormatting(string text)
		{
			#region (IGnoreList - replace some unicode characters that Autodesk needs and that text tool treat as format chacter.
			if (text.Contains("\\pxs"))
				text = text.Replace("\\pxs", "\\pxi");
			if (text.Contains("\\pxt"))
				text = text.Replace("\\pxt", "\\pxi");
			if (text.Contains("\\pxb"))
				text = text.Replace("\\pxb", "\\pxi");
			if (text.Contains("\\pxq"))
				text = text.Replace("\\pxq", "\\pxi");
			if (text.Contains("\\pql"))
				text = text.Replace("\\pql", "\\pqi");
			if (text.Contains("\\pqr"))
				text = text.Replace("\\pqr", "\\pqi");
			if (text.Contains("\\pqj"))
				text = text.Replace("\\pqj", "\\pqi");
			if (text.Contains("\\PNG"))
				text = text.Replace("\\PNG", "");
			if (text.Contains("\\PSNG"))
				text = text.Replace("\\PSNG", "");
			if (text.Contains("\\PI"))
				text = text.Replace("\\PI", "");
			if (text.Contains("\\PLNG"))
				text = text.Replace("\\PLNG", "");

			// Only the first \~0x marker is examined. Its three characters after the backslash and
			// tilde must parse as an integer, and that value selects the replacement character;
			// any other value leaves the text unchanged.
			int codeindex = text.IndexOf("\\~0x");
			if (codeindex != -1)
				if (text.Length > codeindex + 4)
				{
					string code = text.Substring(codeindex + 2, 3);
					int val;
					if (int.TryParse(code, out val))
						switch (val.ToString())
						{
							case "131":
								text = text.Replace("\\~0x" + code, "^");
								break;
							case "223":
								text = text.Replace("\\~0x" + code, "×");
								break;
						}
				}
			#endregion

			return text;
		}

		/// <summary>
		/// Walks the MText once, copying plain characters into a single output string. Braces are
		/// dropped, and the code letters F, f, H, W, T, C, S, Q, A and p hide everything up to the
		/// next ';'. L, l, O and o drop just their two-character marker. A \P marker is kept in the
		/// text and counted as a paragraph.
		/// </summary>
		internal static void ParseMTextFormatting(string text, out List<string> dimText, out double[] dimWidth)
		{
			dimText = new List<string>();
			int i;
			char c;
			bool dimIgnore = false;
			// x counts paragraphs still waiting for a width entry, and ParaDone is false while a
			// paragraph is open after a \W or \P. Example: "\W1.5;abc\Pdef" yields the text
			// "abc\Pdef" and widths [1.5, 1.5].
			int x = 1;
			string d = string.Empty;

			List<double> dimAppendWidth = new List<double>();
			int k;
			bool ParaDone = true;

			for (i = 0; i < text.Length; i++)
			{
				c = text[i];
				switch (c)
				{
					case '{':
						continue;
					case '}':
						continue;
					case '\\':
						if (i < text.Length - 1)
						{
							c = text[i + 1];
							switch (c)
							{
								case 'F':
								case 'f':
									dimIgnore = true;		// specify Font specification out of AutoCAD Text Vocabulary cannot be tranlated
									break;
								case 'H':
									dimIgnore = true;
									break;
								case 'W':
									dimIgnore = true;					// defines horizontal width factor Ex: \W1.5;
									int start = i + 2;
									if (start < text.Length)
									{
										// The width runs from after "W" up to the next ';'. A
										// trailing 'x' is removed and values above 10 are capped
										// at 10. Before a new width is added, an open paragraph
										// count first repeats the previous width into the list.
										string width = text.Substring(start, text.IndexOf(';', start) - start);
										if (!ParaDone)
										{
											x--;
											AppendRepeatedLast(dimAppendWidth, x);
										}
										x = 0;
										ParaDone = false;
										if (width[width.Length - 1] == 'x')
											width = width.Substring(0, width.Length - 1);
										double dimWidth = Geometry.Utility.DoubleParse(width);
										dimAppendWidth.Add(dimWidth > 10 ? 10 : dimWidth);
									}
									break;
								case 'T':
									dimIgnore = true;					// defines letter spacing Ex: \T2;
									break;
								case 'C':
									dimIgnore = true;                   // defines color
									break;
								case 'S':	// stacked text
									dimIgnore = true;
									break;
								case 'Q':
									dimIgnore = true;
									break;
								case 'A':
									dimIgnore = true;
									break;
								case 'L':   // underline
								case 'l':
									i++;
									continue;
								case 'O':   // overline
								case 'o':
									i++;
									continue;
								case 'P':
									ParaDone = false;
									x++;
									break;
								case 'p':
									// A 'p' that directly follows another backslash is not treated
									// as a code. Otherwise i jumps to just before the next ';',
									// which then clears dimIgnore on the following pass.
									if (i != 0 && text[i - 1] == '\\')
										continue;
									int st = text.IndexOf(';', i) - (i + 1);
									i = i + st;
									dimIgnore = true;
									continue;
							}
						}
						break;
					case ';':
						if (dimIgnore)
						{
							dimIgnore = false;
							continue;
						}
						break;
				}
				// A '~' trims any trailing backslashes already collected and adds a non-breaking
				// space in their place.
				if (!dimIgnore)
					if (text[i] == '~')
						d = d.TrimEnd('\\') + "\u00A0";
					else
						d += text[i];
			}

			// The remaining paragraph count repeats the last width. With no \W at all, x is still
			// 1 and the list is empty, so dimWidth ends up as [-1] and never null.
			AppendRepeatedLast(dimAppendWidth, x);
			dimText.Add(d);
			if (dimAppendWidth.Count > 0)
				dimWidth = dimAppendWidth.ToArray();
			else
				dimWidth = null;
		}

		/// <summary>
		/// True only when text occurs in input starting at index i and at least one character of
		/// input follows that match.
		/// </summary>
		static bool MatchesAt(int i, string input, string text)
		{
			if (input.Length - i <= text.Length)
				return false;
			for (int x = 0; x < text.Length; x++)
				if (input[i + x] != text[x])
					return false;
			return true;
		}

		/// <summary>
		/// Appends x copies of the list's last value, or -1 when the list is empty; x of zero or
		/// less adds nothing. Example: list [2], x 3 gives [2, 2, 2, 2].
		/// </summary>
		static void AppendRepeatedLast(List<double> list, int x)
		{
			if (x > 0)
			{
				double width = -1;
				if (list.Count > 0)
					width = list.Last();
				for (int i = 0; i < x; i++)
					list.Add(width);
			}
		}

		/// <summary>
		/// Rotates p about its own Z axis through its origin by the angle of zero − center measured
		/// in XY, first normalized into 0 to 2π. Angles strictly between 0.75π and 1.75π get an
		/// extra half turn. Example: −π/2 normalizes to 1.5π, so the plane turns by 2.5π, which is
		/// the same as π/2.
		/// </summary>
		static void AlignPlaneToVector(Geometry.Plane p, Geometry.Point3D center, Geometry.Point3D zero, Geometry.Point3D radius)
		{
			// uses the 0 degree position calculated, and rotates in XY to match the arc
			double angle = Geometry.Vector3D.Subtract(zero, center).AngleInXY;
			if (angle < 0)
				angle += Math.Ceiling(-angle / 2 / Math.PI) * 2 * Math.PI;
			if (angle > 2 * Math.PI)
				angle -= Math.Floor(angle / 2 / Math.PI) * 2 * Math.PI;

			if (angle > 0.75 * Math.PI && angle < 1.75 * Math.PI)
				p.Rotate(angle + Math.PI, p.AxisZ, p.Origin);
			else if (angle != 0)
				p.Rotate(angle, p.AxisZ, p.Origin);
		}

		/// <summary>
		/// Treats d as an extrusion direction. AutocadOCS derives the Z and X vectors from it, and
		/// the plane is built from them at the world origin.
		/// </summary>
		internal static Geometry.Plane CreatePlaneFromOcs(double[] d)
		{
			Geometry.Vector3D z, x;
			Geometry.Transformation.AutocadOCS(new Geometry.Vector3D(d), out z, out x);
			return new Geometry.Plane(Geometry.Point3D.Origin, z, x);
		}

		#region If Autodesk.AutoCAD DLLs are available
		/// <summary>
		/// Converts every face of the entity's boundary representation into surfaces collected in a
		/// new block. The block name comes from "Region" and is chosen so it is not already used in
		/// importedBlocks.
		/// </summary>
		Entities.Entity ConvertBrepToEntity(Teigha.DatabaseServices.Entity e, ReadEntityData t)
		{
			// tries to read it as a solid
			BlockEx d;
			string newName = Geometry.UtilityEx.GetUnusedBlockName("Region", t.importedBlocks);
			d = new BlockEx(newName);

			bool hasTransform;
			Geometry.Transformation transform;
			using (var brep = GetBrepFromEntity(e, out hasTransform, out transform))
			{
				// iterates through complexes, shells and faces
				using (Teigha.BoundaryRepresentation.BrepComplexEnumerator complexes = brep.Complexes.GetEnumerator())
					while (complexes.MoveNext())
					{
						using (Teigha.BoundaryRepresentation.ComplexShellEnumerator shells = complexes.Current.Shells.GetEnumerator())
							while (shells.MoveNext())
							{
								using (Teigha.BoundaryRepresentation.ShellFaceEnumerator faces = shells.Current.Faces.GetEnumerator())
									while (faces.MoveNext())
									{
										Teigha.BoundaryRepresentation.Face face = faces.Current;
										// stores the loops as boundaries
										List<Entities.ICurve> bounds = new List<Entities.ICurve>();
										// ExtractFaceCurves fills bounds with the face loops;
										// Simplify, the error log and the entity handle are passed
										// through to it.
										ExtractFaceCurves(face, bounds, Simplify, errorLog, GetHandle(e));

										// a single open entity usually winds up the shell and it shouldn't be there. It's just a tentative split line.
										if (!bounds[0].IsClosed)
											bounds = new List<Entities.ICurve>();

										// creates a surface and stores it
										Teigha.Geometry.Surface surface = face.GetSurfaceAsNurb();
										// The face surface is read as a NURBS and trimmed by the
										// loops. When the Brep carries a transformation, each
										// resulting surface is moved by it before being stored.
										var surfs = ConvertNurbsSurfaces(surface, bounds);
										if (surfs != null)
										{
											foreach (var sf in surfs)
											{
												if (hasTransform)
													sf.TransformBy(transform);
											}
											d.Entities.AddRange(surfs);
										}
									}
							}
					}
				// With more than one surface the block is registered and a reference to it is
				// returned, inserted at the origin with unit scale and no rotation. A single
				// surface is returned directly without registering the block, and no surfaces
				// gives null.
				if (d.Entities.Count > 1)
				{
					t.importedBlocks.Add(d);
					var b = new Entities.BlockReference(0, 0, 0, newName, 1, 1, 1, 0);
					SetEntityAttributes(b, e, t);
					return b;
				}
				else if (d.Entities.Count == 1)
				{
					SetEntityAttributes(d.Entities[0], e, t);
					return d.Entities[0];
				}
			}
			return null;
		}

		/// <summary>
		/// The caller owns the returned Brep and must dispose it; ConvertBrepToEntity does so with
		/// a using block. Any transformation matrix is copied element by element into a 4×4 Eyeshot
		/// Transformation, and outTransform stays null when there is none.
		/// </summary>
		static Teigha.BoundaryRepresentation.Brep GetBrepFromEntity(Teigha.DatabaseServices.Entity brep, out bool hasTransform, out Geometry.Transformation outTransform)
		{
			Teigha.BoundaryRepresentation.Brep br = new Teigha.BoundaryRepresentation.Brep(brep);
			outTransform = null;

			Teigha.Geometry.Matrix3d m3d;
			hasTransform = br.HasTransformation(out m3d);
			if (hasTransform)
			{
				outTransform = new Geometry.Transformation();
				for (int i = 0; i < 4; i++)
					for (int j = 0; j < 4; j++)
						outTransform[j, i] = m3d.get_ElementAt(j, i);
			}

			return br;
		}
		#endregion
	}
}
