/*
 * Rebuilds a curve entity from stored data. For linear-approximation content, it builds a
 * LinearPathEx from the stored vertices, or a ghost entity when they are missing. Any other
 * content gives a CurveEx built from p, U and Pw.
 */
using devDept.Eyeshot.Entities;
using devDept.Eyeshot;
using devDept.Eyeshot.Translators;
using devDept.Geometry;

namespace devDept.Serialization
{
	public class CurveExSurrogate : CurveSurrogate
	{
		public CurveExSurrogate(CurveEx curveEx): base(curveEx)
		{
		}

		protected override Entity ConvertToObject()
		{
			if (DeserializationContent == contentType.LinearApproximation)
			{
				if (CheckSurrogateData(DeserializationContent))
				{
					var linearPath = new LinearPathEx(Vertices);
					CopyDataToObject(linearPath);

					return linearPath;
				}
				else
				{
					WriteLog("Curve is not initialized correctly. Ghost entity created.");
					return CreateGhostEntity();
				}
			}
			else
			{
				var curveEx = new CurveEx(p, U, Pw);
				CopyDataToObject(curveEx);
				return curveEx;
			}
		}

		protected override bool CheckSurrogateData(contentType content, string logMessage = null)
		{

			// The vertex check applies only to linear-approximation content; any other content
			// passes.
			if(content==contentType.LinearApproximation)
			if (Vertices == null || Vertices.Length==0)
			{
				WriteLog(logMessage ?? "Curve is not initialized correctly.");
				return false;
			}

			return true;
		}
	}
}
