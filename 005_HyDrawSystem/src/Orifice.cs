/*
 * Holds one orifice as plain strings: an identifier, a current value, the value it started with, a
 * type, and the names of its shape and parent shape. Only the two-argument constructor fills
 * anything, and it copies the value into the starting value.
 */
using System;

namespace HyDrawSystem
{
	public class Orifice
	{
		private string ID;
		private string Value;
		private string InitialValue;
        private string Type;
        private string ShapeNameID;
        private string ParentShapID;

		/// <summary>
		/// Leaves every field null until the properties are set.
		/// </summary>
		public Orifice()
		{

		}

        public Orifice(string ID, string Value)
		{
            this.ID = ID;
			this.Value = Value;
			InitialValue = Value;
		}

        #region Properties

        /// <summary>
        /// Internal, so only this assembly can reset the starting value; editing OrificeValue
        /// leaves it unchanged, so the two can differ after an edit.
        /// </summary>
        internal string InitalValue
		{
			get
			{
				return InitialValue;
			}
			set
			{
				InitialValue = value;
			}
		}

        public string OrificeValue
		{
			get
			{
				return Value;
			}
			set
			{
				Value = value;
			}
		}

        public string OrificeID
		{
			get
			{
				return ID;
			}
			set
			{
				ID = value;
			}
		}

        public string OrificeType
        {
            get
            {
                return Type;
            }

            set
            {
                Type = value;
            }
        }

        public string OrificeShapeNameID
        {
            get
            {
                return ShapeNameID;
            }

            set
            {
                ShapeNameID = value;
            }
        }
        public string OrificeShapeParentNameID
        {
            get
            {
                return ParentShapID;
            }

            set
            {
                ParentShapID = value;
            }
        }
           
        #endregion
    }
}
