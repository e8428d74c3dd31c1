/*
 * Holds a flat list of tree nodes, each with an ID, parent ID, name and tag, in parallel one-based
 * arrays that AddNode fills and the getters read by index. It also looks up a symbol by drawing
 * name in a given library database. The application name and component type are resolved through
 * HyDrawGenData and ComponentData.
 */
using System;
using FenroVel;
using Microsoft.VisualBasic.CompilerServices;

namespace GarleFen
{
	internal class CNodeData
	{
		private string[] mvarNodeID;
		private string[] mvarNodeName;
		private string[] mvarNodeParentID;
		private string[] mvarNodeTag;
		private short mvarCount;

		private void Class_Initialize_Renamed()
		{
			mvarCount = 0;
			mvarNodeID = new string[mvarCount + 1];
			mvarNodeName = new string[mvarCount + 1];
			mvarNodeParentID = new string[mvarCount + 1];
			mvarNodeTag = new string[mvarCount + 1];
		}

		public CNodeData()
		{
			Class_Initialize_Renamed();
		}

		/// <summary>
		/// The count goes up first and the node is written at the new count, so the first node is
		/// at index 1 and slot 0 stays null. Convert.ToInt16 throws past 32767 nodes.
		/// </summary>
		public void AddNode(string oNodeID, string oParenID, string oNodeName, string oNodeTag)
		{
			mvarCount = Convert.ToInt16(mvarCount + 1);
			Array.Resize(ref mvarNodeID, mvarCount + 1);
			Array.Resize(ref mvarNodeName, mvarCount + 1);
			Array.Resize(ref mvarNodeParentID, mvarCount + 1);
			Array.Resize(ref mvarNodeTag, mvarCount + 1);

			mvarNodeID[mvarCount] = oNodeID;
			mvarNodeName[mvarCount] = oNodeName;
			mvarNodeParentID[mvarCount] = oParenID;
			mvarNodeTag[mvarCount] = oNodeTag;
		}

		public short getCount()
		{
			short getCountRet = default;
			getCountRet = mvarCount;
			return getCountRet;
		}


		public string getNodeTag(short Index)
		{
			string getNodeTagRet = null;
			getNodeTagRet = mvarNodeTag[Index];
			return getNodeTagRet;
		}

		public string getNodeID(short Index)
		{
			string getNodeIDRet = null;
			getNodeIDRet = mvarNodeID[Index];
			return getNodeIDRet;
		}

		public string getNodeName(short Index)
		{
			string getNodeNameRet = null;
			getNodeNameRet = mvarNodeName[Index];
			return getNodeNameRet;
		}

		public string getNodeParentID(short Index)
		{
			string getNodeParentIDRet = null;
			getNodeParentIDRet = mvarNodeParentID[Index];
			return getNodeParentIDRet;
		}

		/// <summary>
		/// Each matching row overwrites the ref outputs, so with several matches the last row wins.
		/// The method returns true when at least one row was found; with none, the outputs keep the
		/// values passed in. strMsg is never written.
		/// </summary>
		public bool GetSymbolDetailsByDrawingName(string strDatabasePath, string strDrawingName, ref string strPath, ref string strSymbolType, ref string strCompType, ref string strMsg)
		{

			bool bRtnVal = false;

			bRtnVal = false;

			using (var mLibraryDB = new LibrariesData(strDatabasePath))
			{
				using (var oSymbolTable = mLibraryDB.GetSymbolDetailsByDrawingName(strDrawingName))
				using (var oGenData = new HyDrawGenData())
				using (var oCompData = new ComponentData())
				{
					foreach (System.Data.DataRow symRow in oSymbolTable.Rows)
					{
						strPath = Conversions.ToString(symRow["Path"]);
						strSymbolType = oGenData.GetApplicationName(Convert.ToInt16(symRow["ApplicationID"]));
						strCompType = oCompData.GetCompTypeFromCompTypeID(Convert.ToInt16(symRow["ComponentTypeID"]));
						bRtnVal = true;
					}
				}
			}

			return bRtnVal;

		}

	}
}
