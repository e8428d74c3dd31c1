/*
 * Holds a list of symbol drawings as parallel lists of name, path, description, library name,
 * image height, image width and display order, all sharing one index. Callers fill the lists
 * through the set_ methods and read them through the get_ methods. SortBySize reorders every list
 * together by image size. Count is taken from the drawing-name list alone, so the other lists are
 * expected to be filled in step with it.
 */
using System.Collections;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace BellaVia
{
    /// <summary>
    /// Description and library name may be left empty; SortBySize swaps them only when they hold
    /// entries.
    /// </summary>
    public class CSymbolList
    {
        private ArrayList mvarDrawingName = new ArrayList();
        private ArrayList mvarDrawingPath = new ArrayList();
        private ArrayList mvarDescription = new ArrayList();
        private ArrayList mvarLibraryName = new ArrayList();
        private ArrayList mvarImageHeight = new ArrayList();
        private ArrayList mvarImageWidth = new ArrayList();
        private ArrayList mvarImageDispOrder = new ArrayList();

        /// <summary>
        /// Every setter inserts rather than replaces: setting an index that already holds an entry
        /// shifts that entry and all later ones up by one, and an index above the list's count
        /// throws.
        /// </summary>
        public void set_LibraryName(int index, string value)
        {
            mvarLibraryName.Insert(index, value);
        }

        public string get_LibraryName(int index)
        {
            object[] args = new object[] { mvarLibraryName[index] };
            return Conversions.ToString(args[0]);
        }

        public void set_DrawingName(int index, string value)
        {
            mvarDrawingName.Insert(index, value);
        }

        public string get_DrawingName(int index)
        {
            object[] args = new object[] { mvarDrawingName[index] };
            return Conversions.ToString(args[0]);
        }

        public void set_DisplayOrder(int index, int value)
        {
            mvarImageDispOrder.Insert(index, value);
        }

        public int get_DisplayOrder(int index)
        {
            object[] args = new object[] { mvarImageDispOrder[index] };
            return Conversions.ToInteger(args[0]);
        }

        public void set_DrawingPath(int index, string value)
        {
            mvarDrawingPath.Insert(index, value);
        }

        public string get_DrawingPath(int index)
        {
            object[] args = new object[] { mvarDrawingPath[index] };
            return Conversions.ToString(args[0]);
        }

        public void set_ImageHeight(int index, double value)
        {
            mvarImageHeight.Insert(index, value);
        }

        public double get_ImageHeight(int index)
        {
            object[] args = new object[] { mvarImageHeight[index] };
            return Conversions.ToDouble(args[0]);
        }

        public void set_ImageWidth(int index, double value)
        {
            mvarImageWidth.Insert(index, value);
        }

        public double get_ImageWidth(int index)
        {
            object[] args = new object[] { mvarImageWidth[index] };
            return Conversions.ToDouble(args[0]);
        }

        public void set_Description(int index, string value)
        {
            mvarDescription.Insert(index, value);
        }

        public string get_Description(int index)
        {
            object[] args = new object[] { mvarDescription[index] };
            return Conversions.ToString(args[0]);
        }

        /// <summary>
        /// Only the drawing-name list is counted.
        /// </summary>
        public int Count
        {
            get { return mvarDrawingName.Count; }
        }

        /// <summary>
        /// Orders entries by ascending image height, and by ascending width where heights are
        /// equal, using an exchange sort that compares each position i with every later j and swaps
        /// the whole entry across all lists.
        /// </summary>
        public void SortBySize()
        {
            short i, j;
            object[] args;
            object[] args2;

            // With no drawings there is nothing to sort.
            if (mvarDrawingName.Count == 0)
            {
                return;
            }

            for (i = 0; i <= mvarDrawingName.Count - 1; i++)
            {
                for (j = (short)(i + 1); j <= mvarDrawingName.Count - 1; j++)
                {
                    args = new object[] { mvarImageHeight[j] };
                    args2 = new object[] { mvarImageHeight[i] };

                    // Heights are boxed doubles, so Visual Basic object comparison compares them
                    // numerically.
                    if (Conversions.ToBoolean(Operators.ConditionalCompareObjectLess(args[0], args2[0], false)))
                    {
                        // Position i's values are saved first so they can be written into position
                        // j after j's values move to i.
                        string drawingName = Conversions.ToString(mvarDrawingName[i]);
                        string drawingPath = Conversions.ToString(mvarDrawingPath[i]);
                        int displayOrder = Conversions.ToInteger(mvarImageDispOrder[i]);
                        double imageHeight = Conversions.ToDouble(mvarImageHeight[i]);
                        double imageWidth = Conversions.ToDouble(mvarImageWidth[i]);

                        mvarDrawingName[i] = mvarDrawingName[j];
                        mvarDrawingPath[i] = mvarDrawingPath[j];
                        mvarImageWidth[i] = mvarImageWidth[j];
                        mvarImageDispOrder[i] = mvarImageDispOrder[j];
                        mvarImageHeight[i] = mvarImageHeight[j];
                        mvarDrawingName[j] = drawingName;
                        mvarDrawingPath[j] = drawingPath;
                        mvarImageHeight[j] = imageHeight;
                        mvarImageWidth[j] = imageWidth;
                        mvarImageDispOrder[j] = displayOrder;

                        // Only the lists that were filled are swapped, which keeps optional
                        // descriptions and library names attached to their drawings.
                        if (mvarDescription.Count > 0)
                        {
                            string description = Conversions.ToString(mvarDescription[i]);
                            mvarDescription[i] = mvarDescription[j];
                            mvarDescription[j] = description;
                        }
                        if (mvarLibraryName.Count > 0)
                        {
                            string libraryName = Conversions.ToString(mvarLibraryName[i]);
                            mvarLibraryName[i] = mvarLibraryName[j];
                            mvarLibraryName[j] = libraryName;
                        }
                    }
                    else if (Conversions.ToBoolean(Operators.AndObject(Operators.ConditionalCompareObjectEqual(mvarImageHeight[j], mvarImageHeight[i], false), Operators.ConditionalCompareObjectLess(mvarImageWidth[j], mvarImageWidth[i], false))))
                    {
                        string drawingName = Conversions.ToString(mvarDrawingName[i]);
                        string drawingPath = Conversions.ToString(mvarDrawingPath[i]);
                        int displayOrder = Conversions.ToInteger(mvarImageDispOrder[i]);
                        double imageHeight = Conversions.ToDouble(mvarImageHeight[i]);
                        double imageWidth = Conversions.ToDouble(mvarImageWidth[i]);

                        mvarDrawingName[i] = mvarDrawingName[j];
                        mvarDrawingPath[i] = mvarDrawingPath[j];
                        mvarImageWidth[i] = mvarImageWidth[j];
                        mvarImageDispOrder[i] = mvarImageDispOrder[j];
                        mvarImageHeight[i] = mvarImageHeight[j];
                        mvarDrawingName[j] = drawingName;
                        mvarDrawingPath[j] = drawingPath;
                        mvarImageHeight[j] = imageHeight;
                        mvarImageWidth[j] = imageWidth;
                        mvarImageDispOrder[j] = displayOrder;

                        if (mvarDescription.Count > 0)
                        {
                            string description = Conversions.ToString(mvarDescription[i]);
                            mvarDescription[i] = mvarDescription[j];
                            mvarDescription[j] = description;
                        }
                        if (mvarLibraryName.Count > 0)
                        {
                            string libraryName = Conversions.ToString(mvarLibraryName[i]);
                            mvarLibraryName[i] = mvarLibraryName[j];
                            mvarLibraryName[j] = libraryName;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Runs when the collector finalizes the object and drops its references to the lists.
        /// </summary>
        ~CSymbolList()
        {
            mvarDrawingName = null;
            mvarDrawingPath = null;
            mvarDescription = null;
            mvarImageHeight = null;
            mvarLibraryName = null;
            mvarImageWidth = null;
            mvarImageDispOrder = null;
        }
    }
}
