using System;
using System.Collections.Generic;
using System.Linq;
using System.Collections;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot
{
    ///<summary>
    ///Represents a line object on the screen.
    ///</summary>
    public class ScreenLine
    {
        /// <summary>
        /// Leaves vertices null, so the coordinate properties and ToString throw until vertices is
        /// assigned.
        /// </summary>
        internal ScreenLine() { }
        internal ScreenLine(double[] V, ViewportLayout.GfxAttributesWire att, int lineId, Entity parentEntity, Stack<BlockReference> parents, bool isPoint = false)
        {
            // The array is stored, not copied, so the caller's later changes to it show through
            // X1..Z2.
            vertices = V;
            _attribute = att;
            setLineId(lineId);
            setParentEntity(parentEntity);
            // The parents stack is stored by reference as well.
            setParents(parents);
            // IsPoint is the only member set here that also has a public setter.
            IsPoint = isPoint;
        }

        bool _isPoint = false;
        /// <summary>
        /// Specifies whenever the line is a point.
        /// </summary>
        public bool IsPoint { get { return _isPoint; } set { _isPoint = value; } }

        /// <summary>
        /// A unique id for a single line.
        /// </summary>
        int _lineId;
        /// <summary>
        /// Unique id to refer to a single line.
        /// </summary>
        public int LineId
        {
            get { return _lineId; }
        }
        /// <summary>
        /// LineId, ParentEntity and Parents have no public setter; they are fixed by the
        /// constructor.
        /// </summary>
        void setLineId(int lineId)
        {
            _lineId = lineId;
        }

        /// <summary>
        /// The <see cref="Entity"/> from which the line was created.
        /// </summary>
        Entity _parentEntity;
        public Entity ParentEntity
        {
            get { return _parentEntity; }
        }
        void setParentEntity(Entity parentEntity)
        {
            _parentEntity = parentEntity;
        }
        /// <summary>
        /// The stack of <see cref="BlockReference"/> in which the <see cref="Entity"/> (contained in one <see cref="Block"/>) is included.
        /// </summary>
        Stack<BlockReference> _parents;
        public Stack<BlockReference> Parents
        {
            get { return _parents; }
        }
        void setParents(Stack<BlockReference> parents)
        {
            _parents = parents;
        }

        /// <summary>
        /// The Graphic attributes for line.
        /// </summary>
        ViewportLayout.GfxAttributesWire _attribute;
        /// <summary>
		/// Graphic attributes for line.
		/// </summary>
		public ViewportLayout.GfxAttributesWire Attributes
        {
            get { return _attribute; }
        }
		
        /// <summary>
		/// Vertices of the line in double form.
		/// </summary>
		public double[] vertices;
        
        /// <summary>
        /// The start point first coordinate. 
        /// </summary>
        public double X1 { get { return vertices[0]; } }
       /// <summary>
        /// The start point second coordinate. 
        /// </summary>
       public double Y1 { get { return vertices[1]; } }
       /// <summary>
           /// The start point third coordinate. 
           /// </summary>
       public double Z1 { get { return vertices[2]; } }
       /// <summary>
           /// The end point first coordinate. 
           /// </summary>
       public double X2 { get { return vertices[3]; } }
       /// <summary>
           /// The end point second coordinate. 
           /// </summary>
       public double Y2 { get { return vertices[4]; } }
       /// <summary>
           /// The end point third coordinate. 
           /// </summary>
       public double Z2 { get { return vertices[5]; } }

        ///<summary>Converts the selectLine to a String.
        /// <para />Returns: A String with the values of the tree vertices.
        ///</summary>
       public override string ToString()
       {
           // Prints only X and Y of both ends, with two decimals and the current culture's
           // grouping. For example, 1.5, 2, 3, 4 gives "<1.50,2.00>, <3.00,4.00>", while 1234.5
           // prints as "1,234.50" in en-US. vertices needs at least 5 elements.
           return string.Format("<{0:N2},{1:N2}>, <{2:N2},{3:N2}>", X1, Y1, X2, Y2);
       }
    }
}
