// Stands in for Telerik.Windows.Documents.Fixed.Model.Data.IPosition and MatrixPosition: where the editor
// draws next, as a transform from the caller's coordinates to page units.
using System.Windows.Media;

namespace Telerik.Windows.Documents.Fixed.Model.Data
{
    public interface IPosition
    {
        Matrix Matrix { get; }

        // Moves what is drawn next by offsetX, offsetY in page units (after the transform so far).
        void Translate(double offsetX, double offsetY);
    }

    public class MatrixPosition : IPosition
    {
        // Mono's WindowsBase makes a zero matrix from New Matrix(), so the start is Identity named outright.
        public MatrixPosition() : this(Matrix.Identity)
        {
        }

        public MatrixPosition(Matrix matrix)
        {
            Matrix = matrix;
        }

        public Matrix Matrix { get; private set; }

        public void Translate(double offsetX, double offsetY)
        {
            var matrix = Matrix;
            matrix.Translate(offsetX, offsetY);
            Matrix = matrix;
        }
    }
}
