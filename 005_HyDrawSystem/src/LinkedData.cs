/*
 * Shows two collections of linked files in a property grid by building the grid's property list by
 * hand through ICustomTypeDescriptor. LinkedData.GetProperties makes one descriptor for each
 * collection that is not null, with a localized heading, an editor and a summary converter. Each
 * LinkedDocuments collection then makes one descriptor per LinkedDocument, so the grid shows a
 * two-level expandable tree. LinkedDocumentsColConverter writes the collapsed text of a
 * collection, and LinkedDocument joins its folder and file name into a full path. Every other
 * descriptor member passes straight through to TypeDescriptor.
 */
using System;
using System.ComponentModel;
using VestLocalization;
namespace HyDrawSystem
{
	/// <summary>
	/// Root object handed to the grid, holding the documents collection and the CAD model
	/// collection.
	/// </summary>
	public class LinkedData : ICustomTypeDescriptor
	{
		/// <summary>
		/// A null collection gets no row in the grid, because GetProperties skips it.
		/// </summary>
		LinkedDocuments PropLinkedGeometries;
		LinkedDocuments PropLinkedDocs;
		/// <summary>
		/// Looks up the localized "Documents" and "CadModel" headings each time GetProperties runs.
		/// </summary>
		VestLocalization.ResManager oResManager;
		public LinkedData()
		{
			oResManager = new VestLocalization.ResManager();
		}
		public LinkedDocuments LinkedGeometries
		{
			get
			{
				return PropLinkedGeometries;
			}

			set
			{
				PropLinkedGeometries = value;
			}
		}

		public LinkedDocuments LinkedDocuments
		{
			get
			{
				return PropLinkedDocs;
			}

			set
			{
				PropLinkedDocs = value;
			}
		}

		// ICustomTypeDescriptor members:
		private string GetClassName()
		{
			// Passing true as noCustomTypeDesc makes TypeDescriptor use reflection defaults
			// instead of calling back into this descriptor, which would recurse without end.
			return TypeDescriptor.GetClassName(this, true);
		}

		string ICustomTypeDescriptor.GetClassName()
		{
			return GetClassName();
		}

		private AttributeCollection GetAttributes()
		{
			return TypeDescriptor.GetAttributes(this, true);
		}

		AttributeCollection ICustomTypeDescriptor.GetAttributes()
		{
			return GetAttributes();
		}

		private string GetComponentName()
		{
			return TypeDescriptor.GetComponentName(this, true);
		}

		string ICustomTypeDescriptor.GetComponentName()
		{
			return GetComponentName();
		}

		private TypeConverter GetConverter()
		{
			return TypeDescriptor.GetConverter(this, true);
		}

		TypeConverter ICustomTypeDescriptor.GetConverter()
		{
			return GetConverter();
		}

		private EventDescriptor GetDefaultEvent()
		{
			return TypeDescriptor.GetDefaultEvent(this, true);
		}

		EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
		{
			return GetDefaultEvent();
		}

		/// <summary>
		/// Public rather than an explicit interface member, yet it still fills
		/// ICustomTypeDescriptor.GetDefaultProperty by matching signature.
		/// </summary>
		public PropertyDescriptor GetDefaultProperty()
		{
			return TypeDescriptor.GetDefaultProperty(this, true);
		}

		private object GetEditor(Type editorBaseType)
		{
			return TypeDescriptor.GetEditor(this, editorBaseType, true);
		}

		object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
		{
			return GetEditor(editorBaseType);
		}

		private EventDescriptorCollection GetEvents(Attribute[] attributes)
		{
			return TypeDescriptor.GetEvents(this, attributes, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
		{
			return GetEvents(attributes);
		}

		private EventDescriptorCollection GetEvents()
		{
			return TypeDescriptor.GetEvents(this, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
		{
			return GetEvents();
		}

		private object GetPropertyOwner(PropertyDescriptor pd)
		{
			// Returning this tells the grid to read and write every custom descriptor against this
			// object.
			return this;
		}

		object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
		{
			return GetPropertyOwner(pd);
		}

		private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
		{
			// Create a collection object to hold property descriptors
			PropertyDescriptorCollection pds = new PropertyDescriptorCollection(null);

			// Both collection rows share one attribute array: the BlockEditorButtons editor and
			// the converter that writes the collapsed summary text.
			Attribute[] attrColl = {
				new EditorAttribute(typeof(BlockEditorButtons).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
				new TypeConverterAttribute(typeof(LinkedDocumentsColConverter))
			};
			// Documents are added before CAD models, so the grid holds zero, one or two rows in
			// that order.
			if ((LinkedDocuments != null))
			{
				LinkedDocuments oDocs = LinkedDocuments;
				// The descriptor takes the local by ref, and whatever the local holds after the
				// call is stored back into the property.
				LinkedDocsColDescriptor pd = new LinkedDocsColDescriptor(ref oDocs, oResManager.GetString("Documents"), attrColl);
				LinkedDocuments = oDocs;
				pds.Add(pd);
			}

			if ((LinkedGeometries != null))
			{
				LinkedDocuments oDocs = LinkedGeometries;
				var pd = new LinkedDocsColDescriptor(ref oDocs, oResManager.GetString("CadModel"), attrColl);
				LinkedGeometries = oDocs;
				pds.Add(pd);
			}

			// return the property descriptor collection
			return pds;
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
		{
			return GetProperties(attributes);
		}

		private PropertyDescriptorCollection GetProperties()
		{
			// The one-element array holds a null entry; GetProperties never reads its attributes
			// argument, so any array gives the same result.
			return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
		{
			return GetProperties();
		}
	}


	/// <summary>
	/// Makes a LinkedData row show empty text while still letting it expand into its child
	/// properties.
	/// </summary>
	internal class LinkedDataConverter : ExpandableObjectConverter
	{
		private LinkedData propLinkedData;

		public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destType)
		{
			if ((destType == typeof(string) & value is LinkedData))
			{
				// Keeps the last converted LinkedData in a field before returning the empty
				// string.
				propLinkedData = (LinkedData)value;
				return string.Empty;
			}

			return base.ConvertTo(context, culture, value, destType);
		}

		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			if (sourceType.Equals(typeof(LinkedData)))
				return true;
			return base.CanConvertFrom(context, sourceType);
		}
	}
	/// <summary>
	/// Plain holder for one linked file; the parameterless constructor leaves the strings null and
	/// the table id 0.
	/// </summary>
	public class LinkedDocument
	{
		private string DocFileName;
		private string DocDescription;
		private string DocPath;
		private int DocLinkedTableFileId;
		public LinkedDocument()
		{
		}

		public LinkedDocument(string FileName, string Description, string FilePath, int ParamLinkedTableFileID)
		{
			DocFileName = FileName;
			DocDescription = Description;
			DocPath = FilePath;
			DocLinkedTableFileId = ParamLinkedTableFileID;
		}

		public string FileName
		{
			get
			{
				return DocFileName;
			}

			set
			{
				DocFileName = value;
			}
		}

		public int LinkedTableFileID
		{
			get
			{
				return DocLinkedTableFileId;
			}

			set
			{
				DocLinkedTableFileId = value;
			}
		}

		public string Description
		{
			get
			{
				return DocDescription;
			}

			set
			{
				DocDescription = value;
			}
		}

		public string FolderPath
		{
			get
			{
				return DocPath;
			}

			set
			{
				DocPath = value;
			}
		}

		/// <summary>
		/// Adds a backslash only when the folder has no trailing separator, e.g. "C:\Docs" with
		/// "a.dwg" gives "C:\Docs\a.dwg", and "C:/Docs/" gives "C:/Docs/a.dwg". FolderPath must be
		/// set before reading this, since EndsWith is called on it.
		/// </summary>
		public string FullFileName
		{
			get
			{
				if (DocPath.EndsWith("/"))
				{
					return DocPath + FileName;
				}
				else if (DocPath.EndsWith(@"\"))
				{
					return DocPath + FileName;
				}
				else
				{
					return DocPath + @"\" + FileName;
				}
			}
		}
	}

	/// <summary>
	/// Typed list over CollectionBase that also describes its own items to the grid, one property
	/// per document.
	/// </summary>
	public class LinkedDocuments : System.Collections.CollectionBase, ICustomTypeDescriptor
	{
		public int Count
		{
			get
			{
				return List.Count;
			}
		}

		public LinkedDocument this[int index]
		{
			get
			{
				// On an empty list any index returns null, but on a non-empty list an out-of-range
				// index throws from the inner list.
				if ((List.Count > 0))
				{
					return (LinkedDocument)List[index];
				}
				else
				{
					return null;
				}
			}

			set
			{
				List[index] = value;
			}
		}

		public void Add(LinkedDocument Item)
		{
			List.Add(Item);
		}

		public void AddAtLocation(int Index, LinkedDocument Item)
		{
			// Inserts at Index and moves later items up by one.
			List.Insert(Index, Item);
		}

		public int GetIndex(LinkedDocument Item)
		{
			// Gives -1 when the item is not in the list.
			return List.IndexOf(Item);
		}

		public void RemoveItem(LinkedDocument Item)
		{
			// Any exception from Remove is discarded, and an item not in the list is simply left
			// alone.
			try
			{
				List.Remove(Item);
			}
			catch (Exception)
			{
			}
		}

		// ICustomTypeDescriptor members:
		// These methods facilitate the dynamic creation of property 
		// descriptors, but the default behavior defined in TypeDescriptor is
		// the most appropriate thing for all the methods except 
		// GetProperties, so pass through to those methods.
		private string GetClassName()
		{
			return TypeDescriptor.GetClassName(this, true);
		}

		string ICustomTypeDescriptor.GetClassName()
		{
			return GetClassName();
		}

		private AttributeCollection GetAttributes()
		{
			return TypeDescriptor.GetAttributes(this, true);
		}

		AttributeCollection ICustomTypeDescriptor.GetAttributes()
		{
			return GetAttributes();
		}

		private string GetComponentName()
		{
			return TypeDescriptor.GetComponentName(this, true);
		}

		string ICustomTypeDescriptor.GetComponentName()
		{
			return GetComponentName();
		}

		private TypeConverter GetConverter()
		{
			return TypeDescriptor.GetConverter(this, true);
		}

		TypeConverter ICustomTypeDescriptor.GetConverter()
		{
			return GetConverter();
		}

		private EventDescriptor GetDefaultEvent()
		{
			return TypeDescriptor.GetDefaultEvent(this, true);
		}

		EventDescriptor ICustomTypeDescriptor.GetDefaultEvent()
		{
			return GetDefaultEvent();
		}

		private PropertyDescriptor GetDefaultProperty()
		{
			return TypeDescriptor.GetDefaultProperty(this, true);
		}

		PropertyDescriptor ICustomTypeDescriptor.GetDefaultProperty()
		{
			return GetDefaultProperty();
		}

		private object GetEditor(Type editorBaseType)
		{
			return TypeDescriptor.GetEditor(this, editorBaseType, true);
		}

		object ICustomTypeDescriptor.GetEditor(Type editorBaseType)
		{
			return GetEditor(editorBaseType);
		}

		private EventDescriptorCollection GetEvents(Attribute[] attributes)
		{
			return TypeDescriptor.GetEvents(this, attributes, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents(Attribute[] attributes)
		{
			return GetEvents(attributes);
		}

		private EventDescriptorCollection GetEvents()
		{
			return TypeDescriptor.GetEvents(this, true);
		}

		EventDescriptorCollection ICustomTypeDescriptor.GetEvents()
		{
			return GetEvents();
		}

		private object GetPropertyOwner(PropertyDescriptor pd)
		{
			return this;
		}

		object ICustomTypeDescriptor.GetPropertyOwner(PropertyDescriptor pd)
		{
			return GetPropertyOwner(pd);
		}

		// This is the only method that is custom. You can always start with the .NET 
		// PropertyDescriptor for a given property and override its attributes to get
		// a custom look:
		private PropertyDescriptorCollection GetProperties(Attribute[] attributes)
		{
			// Create a collection object to hold property descriptors
			PropertyDescriptorCollection pds = new PropertyDescriptorCollection(null);

			// Builds one descriptor per item in list order, so the grid rows match the list
			// positions.
			for (int i = 0; i <= List.Count - 1; i++)
			{
				// A new attribute array per item attaches the LinkedDocEditor editor and the
				// LinkedDocumentConverter to each document row.
				Attribute[] attrColl = { new EditorAttribute(typeof(LinkedDocEditor).AssemblyQualifiedName, typeof(System.Drawing.Design.UITypeEditor)),
				new TypeConverterAttribute(typeof(LinkedDocumentConverter)) };

				System.Collections.IList oList = List;
				LinkedDocument oDoc = (LinkedDocument)oList[i];
				// Same ref pattern as in LinkedData: the possibly replaced document is written
				// back to slot i.
				var pd = new LinkedDocumentDescriptor(ref oDoc, attrColl);
				oList[i] = oDoc;
				pds.Add(pd);
			}

			// return the property descriptor collection
			return pds;
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties(Attribute[] attributes)
		{
			return GetProperties(attributes);
		}

		private PropertyDescriptorCollection GetProperties()
		{
			return ((ICustomTypeDescriptor)this).GetProperties(new Attribute[1]);
		}

		PropertyDescriptorCollection ICustomTypeDescriptor.GetProperties()
		{
			return GetProperties();
		}
	}

	/// <summary>
	/// Writes the collapsed text of a collection row and accepts string edits on it.
	/// </summary>
	internal class LinkedDocumentsColConverter : ExpandableObjectConverter
	{
		private VestLocalization.ResManager oResManager = new VestLocalization.ResManager();
		private LinkedDocuments LinkedDocsCol;

		public override object ConvertTo(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value, Type destType)
		{
			// The single & evaluates both operands, and a null value fails the is test, so it
			// falls through to the base converter.
			if ((destType == typeof(string) & value is LinkedDocuments))
			{
				LinkedDocsCol = (LinkedDocuments)value;
				var oStr = new System.Text.StringBuilder("");
				if (LinkedDocsCol == null)
				{
					// Shows the localized "None" in braces.
					oStr.Append("{" + oResManager.GetString("None") + "}");
				}
				else if (LinkedDocsCol.Count > 0)
				{
					// Joins the descriptions with commas inside braces, e.g. "Plan" and "Section"
					// give "{Plan,Section}"; an empty collection skips this branch and gives an
					// empty string.
					oStr.Append("{");
					int I = 0;
					for (I = 0; I <= LinkedDocsCol.Count - 1; I++)
					{
						if ((I > 0))
						{
							oStr.Append(",");
						}

						oStr.Append(LinkedDocsCol[I].Description);
					}

					oStr.Append("}");
				}

				return oStr.ToString();
			}

			return base.ConvertTo(context, culture, value, destType);
		}


		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType)
		{
			// Reports LinkedDocument as a source type it accepts, along with whatever the base
			// converter accepts.
			if (sourceType.Equals(typeof(LinkedDocument)))
				return true;
			return base.CanConvertFrom(context, sourceType);
		}

		public override object ConvertFrom(ITypeDescriptorContext context, System.Globalization.CultureInfo culture, object value)
		{
			// A string value comes back unchanged, so text typed into the row is not parsed into a
			// collection.
			if (value is string)
			{
				try
				{
					return value;
				}
				catch
				{
					throw new InvalidCastException(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(value));
				}
			}
			else
			{
				// Values that are not strings go to the ExpandableObjectConverter base conversion.
				return base.ConvertFrom(context, culture, value);
			}
		}
	}
}
