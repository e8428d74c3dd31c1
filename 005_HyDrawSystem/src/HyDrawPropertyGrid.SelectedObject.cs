/*
 * Shows one selected drawing object, a list of them, or nothing across the control's stacked child
 * property grids and their panels. The setter first applies a default layout and expands the grids
 * through SetForSingleSelect when the value is not null. It then picks a branch by runtime type:
 * Component, Port, Connection, Envelope, MiscComponent and HyDSystem each send their own
 * sub-objects (symbol, design data, model data, accessories, linked documents and CAD files) to
 * the matching grids and set the button states. Any other non-null value is treated as an
 * indexable list whose items' sub-objects are shown together. Last, the flags stored by the
 * visibility properties override the model-grid buttons and the accessory and model grid
 * visibility, and each grid's minimum height is recalculated.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;


namespace HyDrawSystem
{
	public partial class HyDrawPropertyGrid : UserControl, System.IDisposable
	{
		/// <summary>
		/// Setting this discards any array stored by SelectedObjects and then rebuilds every child
		/// grid for the new value; the getter returns the stored value unchanged.
		/// </summary>
		public object SelectedObject
		{
			get
			{
				return varSelectedObject;
			}
			set
			{
				varSelectedObject = value;
				varSelectedObjects = null;
				// Everything up to the final visibility overrides sits in one try block with an
				// empty catch. If any step throws (a missing resource, a failed file lookup, an
				// absent property), the rest of this block is skipped, but the minimum-height pass
				// below still runs.
				try
				{
					// This default layout is applied before every branch: the main grids and their
					// panels are shown, while the part-list checkbox, the edit-data button and the
					// net list grid stay hidden until a branch turns them on again.
					PropLinkedDocument.Visible = true;
					PanelLinkedDocument.Visible = true;
					PropAccessoriesGrid.Visible = true;
					PanelAccessories.Visible = true;
					PropModelDataGrid.Visible = true;
					PanelModelData.Visible = true;
					PropDesignReqrmentGrid.Visible = true;
					PanelDesignData.Visible = true;
					PanelLinkedCADFiles.Visible = true;
					PropLinkedCADFiles.Visible = true;
					PropSymbolGrid.Visible = true;
					PanelSymbol.Visible = true;
					PropSymbolGrid.ChkIncludePartList.Visible = false;
					PropDesignReqrmentGrid.BtnEditData.Visible = false;
					PanelNetList.Visible = false;
					PropNetListGrid.Visible = false;
					PropSymbolGrid.Caption = resManager.GetString("Symbol");
					// A null value skips the re-expansion, so a cleared selection keeps whatever
					// collapsed or expanded state the grids already had.
					if (value != null)
					{
						SetForSingleSelect();
					}
					// When the symbol grid sits lower than the design grid, it and its panel are
					// sent to the back of the z-order, which is the order WinForms uses when it
					// lays out docked controls.
					if (PropSymbolGrid.Top > PropDesignReqrmentGrid.Top)
					{
						PropSymbolGrid.SendToBack();
						PanelSymbol.SendToBack();
					}
					if (value is Component)
					{
						Component varSelectedComponent = (Component)value;
						PropDesignReqrmentGrid.SelectedObject = varSelectedComponent.DesignData;
						PropDesignReqrmentGrid.BtnEditData.Visible = true;
						PropDesignReqrmentGrid.BtnEditData.Enabled = true;
						PropModelDataGrid.Caption = resManager.GetString("ModelData");
						PropModelDataGrid.SaveButtonVisible = true;
						PropModelDataGrid.FetchButtonVisible = true;
						PropModelDataGrid.SelectedObject = varSelectedComponent.ModelData;
						PropAccessoriesGrid.SelectedObject = varSelectedComponent.Accessories;
						// Count is compared through the VB late-bound helpers, so the test works
						// whatever numeric type Count returns. With no accessories both Delete and
						// Save are disabled. Otherwise only Save is enabled, and Delete stays off
						// until an Accessory row is chosen, which the selection handlers detect.
						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedComponent.Accessories.Count, 0, false)))
						{
							PropAccessoriesGrid.DeleteButton.Enabled = false;
							PropAccessoriesGrid.SaveButton.Enabled = false;
						}
						else
						{
							PropAccessoriesGrid.DeleteButton.Enabled = false;
							PropAccessoriesGrid.SaveButton.Enabled = true;
						}
						PropLinkedDocument.SelectedObject = varSelectedComponent.LinkedData.LinkedDocuments;
						PropLinkedCADFiles.SelectedObject = varSelectedComponent.LinkedData.LinkedGeometries;
						PropSymbolGrid.ChkIncludePartList.Enabled = true;
						PropSymbolGrid.ChkIncludePartList.Visible = true;
						PropSymbolGrid.SelectedObject = varSelectedComponent.Symbol;
						// Part-list state comes from the string property IncludedinPartsList,
						// upper-cased and compared with TRUE. If the property is absent, the
						// checkbox and the read-only flags keep their current state. TRUE leaves
						// the checkbox unchecked and the symbol's ItemID editable; any other value
						// checks it, locks ItemID and then applies the accessory rule below.
						if (varSelectedComponent.InternalProperties.Item("IncludedinPartsList") != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedComponent.InternalProperties.Item("IncludedinPartsList").Value.ToUpper(resManager.GetEnCurrentCulture()), "TRUE", false)))
							{
								PropSymbolGrid.ChkIncludePartList.Checked = false;
								PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Unchecked;
								((dynamic)value).Symbol.ItemID.IsReadonly = false;
							}
							else
							{
								PropSymbolGrid.ChkIncludePartList.Checked = true;
								PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Checked;
								((dynamic)value).Symbol.ItemID.IsReadonly = true;
								// Accessory ItemIDs follow IncludedAccessoriesinPartsList, and
								// only when the component's own value is not TRUE. TRUE makes each
								// accessory's ItemID editable; any other value locks them all.
								if (varSelectedComponent.InternalProperties.Item("IncludedAccessoriesinPartsList") != null)
								{
									if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedComponent.InternalProperties.Item("IncludedAccessoriesinPartsList").Value.ToUpper(resManager.GetEnCurrentCulture()), "TRUE", false)))
									{
										// The bound is Count - 1 and the loop runs while i <=
										// bound. With 3 accessories it visits items 0, 1 and 2;
										// with none the bound is -1 and the body never runs.
										int loopBound = Conversions.ToInteger(Operators.SubtractObject(varSelectedComponent.Accessories.Count, 1));
										for (int i = 0; i <= loopBound; i++)
										{
											((dynamic)value).Accessories.Item(i).ItemID.IsReadonly = false;
										}
									}
									else
									{
										int loopBound1 = Conversions.ToInteger(Operators.SubtractObject(varSelectedComponent.Accessories.Count, 1));
										for (int j = 0; j <= loopBound1; j++)
										{
											((dynamic)value).Accessories.Item(j).ItemID.IsReadonly = true;
										}
									}
								}
							}
						}
						PropLinkedCADFiles.FetchButton.Enabled = true;
						PropLinkedDocument.FetchButton.Enabled = true;
						PropDesignReqrmentGrid.NoteButton.Visible = true;
						// A null LinkedGeometries collection and an empty one both disable Delete;
						// Fetch was enabled just above in either case.
						if (varSelectedComponent.LinkedData.LinkedGeometries != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedComponent.LinkedData.LinkedGeometries.Count, 0, false)))
							{
								PropLinkedCADFiles.DeleteButton.Enabled = false;
							}
							else
							{
								PropLinkedCADFiles.DeleteButton.Enabled = true;
							}
						}
						else
						{
							PropLinkedCADFiles.DeleteButton.Enabled = false;
						}
						if (varSelectedComponent.LinkedData.LinkedDocuments != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedComponent.LinkedData.LinkedDocuments.Count, 0, false)))
							{
								PropLinkedDocument.DeleteButton.Enabled = false;
							}
							else
							{
								PropLinkedDocument.DeleteButton.Enabled = true;
							}
						}
						else
						{
							PropLinkedDocument.DeleteButton.Enabled = false;
						}
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						varSelectedComponent = null;
					}
					else if (value is Port)
					{
						Port varSelectedPort = (Port)value;
						PropDesignReqrmentGrid.SelectedObject = varSelectedPort.DesignData;
						PropLinkedDocument.Visible = true;
						PropLinkedCADFiles.Visible = true;

						PropSymbolGrid.SelectedObject = varSelectedPort.Symbol;
						PropAccessoriesGrid.SelectedObject = varSelectedPort.Accessories;
						PropLinkedCADFiles.FetchButton.Enabled = true;
						PropLinkedDocument.FetchButton.Enabled = true;
						// Unlike the Component branch, a non-empty accessory list leaves Delete
						// and Save as they were; they are only switched off when the list is
						// empty.
						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedPort.Accessories.Count, 0, false)))
						{
							PropAccessoriesGrid.DeleteButton.Enabled = false;
							PropAccessoriesGrid.SaveButton.Enabled = false;
						}
						PropSymbolGrid.ChkIncludePartList.Enabled = false;
						PropModelDataGrid.Caption = resManager.GetString("PortData");
						PropModelDataGrid.SaveButtonVisible = true;
						PropModelDataGrid.FetchButtonVisible = true;
						PropModelDataGrid.SelectedObject = varSelectedPort.ModelData;
						PropDesignReqrmentGrid.NoteButton.Visible = true;
						PropLinkedCADFiles.FetchButton.Enabled = true;
						PropLinkedDocument.FetchButton.Enabled = true;
						PropDesignReqrmentGrid.NoteButton.Visible = true;
						PropLinkedDocument.SelectedObject = varSelectedPort.LinkedData.LinkedDocuments;
						PropLinkedCADFiles.SelectedObject = varSelectedPort.LinkedData.LinkedGeometries;
						if (varSelectedPort.LinkedData.LinkedGeometries != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedPort.LinkedData.LinkedGeometries.Count, 0, false)))
							{
								PropLinkedCADFiles.DeleteButton.Enabled = false;
							}
							else
							{
								PropLinkedCADFiles.DeleteButton.Enabled = true;
							}
						}
						else
						{
							PropLinkedCADFiles.DeleteButton.Enabled = false;
							PropLinkedCADFiles.FetchButton.Enabled = true;
						}
						if (varSelectedPort.LinkedData.LinkedDocuments != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedPort.LinkedData.LinkedDocuments.Count, 0, false)))
							{
								PropLinkedDocument.DeleteButton.Enabled = false;
							}
							else
							{
								PropLinkedDocument.DeleteButton.Enabled = true;
							}
						}
						else
						{
							PropLinkedDocument.DeleteButton.Enabled = false;
							PropLinkedDocument.FetchButton.Enabled = true;
						}
						// The plug-port checkbox is shown but starts disabled. It is enabled only
						// when the symbol can be swapped, which is decided below from SymbolName.
						PropSymbolGrid.ChkPlugPort.Visible = true;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						PropSymbolGrid.ChkPlugPort.Text = resManager.GetString("PlugPort");
						// Without a SymbolName property the checkbox stays visible and disabled,
						// and keeps whatever checked state it already had.
						if (varSelectedPort.InternalProperties.Item("SymbolName") != null)
						{
							string symbolName = varSelectedPort.InternalProperties.Item("SymbolName").Value.ToString().ToUpperInvariant();
							string symbolDirectory = SymbolLibraryPath;
							string symbolDirectorycoll = @"\Miscellaneous Symbols\dwg\";
							string symbolcoll2 = @"\Miscellaneous Symbols\custom\dwg\";
							// Symbols that are not custom can always be toggled. A custom symbol
							// needs its counterpart file: the text from the last underscore onward
							// has PLUGGED replaced by OPEN (or the reverse), and the custom dwg
							// folder under SymbolLibraryPath is searched for a path whose
							// upper-cased form contains it. A name ending in _PLUGGED therefore
							// searches for _OPEN. A custom name containing neither word leaves the
							// box disabled.
							if (symbolName.Contains("CUSTOM"))
							{
								if (symbolName.ToUpperInvariant().Contains("PLUGGED"))
								{
									// A name with no underscore gives -1 here and Substring(-1)
									// throws; a missing folder makes GetFiles throw. Either one
									// ends the block through the outer catch.
									int lastIndexOf = symbolName.LastIndexOf("_");
									string substring = symbolName.Substring(lastIndexOf);
									substring = substring.Replace("PLUGGED", "OPEN");
									string[] symboldirFiles = System.IO.Directory.GetFiles(symbolDirectory + symbolcoll2);
									foreach (string symbolFile in symboldirFiles)
									{
										if (symbolFile.ToUpperInvariant().Contains(substring))
										{
											PropSymbolGrid.ChkPlugPort.Enabled = true;
											break;
										}
									}
								}
								else if (symbolName.ToUpperInvariant().Contains("OPEN"))
								{
									int lastIndexOf = symbolName.LastIndexOf("_");
									string substring = symbolName.Substring(lastIndexOf);
									substring = substring.Replace("OPEN", "PLUGGED");
									string[] symboldirFiles = System.IO.Directory.GetFiles(symbolDirectory + symbolcoll2);
									foreach (string symbolFile in symboldirFiles)
									{
										if (symbolFile.ToUpperInvariant().Contains(substring))
										{
											PropSymbolGrid.ChkPlugPort.Enabled = true;
											break;
										}
									}
								}
							}
							else
							{
								PropSymbolGrid.ChkPlugPort.Enabled = true;
							}
							// The handler is detached while Checked and CheckState are set, so
							// that showing the stored state does not raise
							// ChkPluggedPort_CheckedChanged as though the user had clicked. It is
							// reattached straight afterwards.
							PropSymbolGrid.ChkPlugPort.CheckStateChanged -= PropSymbolGrid.ChkPluggedPort_CheckedChanged;
							// The box is cleared for the five listed fixed names and for any name
							// containing OPEN; every other name is shown as plugged. The
							// SelectedObjects setter uses the same rule to build its combined
							// state.
							if (symbolName.Equals("00148CIRCLE") | symbolName.Equals("00148D LINE") | symbolName.Equals("00148ELIPSE") | symbolName.Equals("00148RECTANGLE") | symbolName.Equals("00148SQUARE") | symbolName.Contains("OPEN"))
							{
								PropSymbolGrid.ChkPlugPort.Checked = false;
								PropSymbolGrid.ChkPlugPort.CheckState = CheckState.Unchecked;
							}
							else
							{
								PropSymbolGrid.ChkPlugPort.Checked = true;
								PropSymbolGrid.ChkPlugPort.CheckState = CheckState.Checked;
							}
							PropSymbolGrid.ChkPlugPort.CheckStateChanged += PropSymbolGrid.ChkPluggedPort_CheckedChanged;
						}
						varSelectedPort = null;
					}
					else if (value is Connection)
					{
						Connection varSelectedConnection = (Connection)value;
						PropSymbolGrid.Caption = resManager.GetString("Connection");
						PropSymbolGrid.ChkIncludePartList.Enabled = false;
						PropSymbolGrid.SelectedObject = varSelectedConnection.Symbol;
						PropDesignReqrmentGrid.SelectedObject = varSelectedConnection.DesignData;
						PropModelDataGrid.Caption = resManager.GetString("ConnectionData");
						PropModelDataGrid.SaveButtonVisible = false;
						PropModelDataGrid.FetchButtonVisible = true;
						PropModelDataGrid.SelectedObject = varSelectedConnection.ModelData;
						PropDesignReqrmentGrid.NoteButton.Visible = true;
						PropAccessoriesGrid.SelectedObject = varSelectedConnection.Accessories;
						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedConnection.Accessories.Count, 0, false)))
						{
							PropAccessoriesGrid.DeleteButton.Enabled = false;
							PropAccessoriesGrid.SaveButton.Enabled = false;
						}
						PanelSystemAccessories.Visible = false;
						// The net list grid is filled only when the symbol's ConnectionNet is
						// non-empty. It receives a read-only Properties set with a single NetName
						// entry, built here rather than taken from the connection.
						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectNotEqual(varSelectedConnection.Symbol.ConnectionNet, "", false)))
						{
							PropNetListGrid.Caption = resManager.GetString("NetInformation");

							Properties netProps = new Properties();
							PropertySpec propertySpec = new PropertySpec();
							propertySpec.Name = resManager.GetString("NetName");
							propertySpec.InternalName = "NetName";
							propertySpec.Value = Conversions.ToString(varSelectedConnection.Symbol.ConnectionNet);
							propertySpec.IsReadonly = true;
							netProps.AddProperty(propertySpec);
							PropNetListGrid.Visible = true;
							PropNetListGrid.SelectedObject = netProps;
						}
						// Connections show no linked documents or CAD files, and the final
						// override below also hides their accessory grid.
						PropLinkedCADFiles.Visible = false;
						PropLinkedDocument.Visible = false;
						PropModelDataGrid.FetchButton.Enabled = true;
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						varSelectedConnection = null;
					}
					else if (value is Envelope)
					{
						Envelope varSelectedEnvelope = (Envelope)value;
						PropSymbolGrid.SelectedObject = varSelectedEnvelope.Symbol;
						PropSymbolGrid.ChkIncludePartList.Visible = true;
						if (varSelectedEnvelope.InternalProperties.Item("IncludedinPartsList") != null)
						{
							if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedEnvelope.InternalProperties.Item("IncludedinPartsList").Value.ToUpper(resManager.GetEnCurrentCulture()), "TRUE", false)))
							{
								PropSymbolGrid.ChkIncludePartList.Checked = false;
								PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Unchecked;
								((dynamic)value).Symbol.ItemID.IsReadonly = false;
							}
							else
							{
								PropSymbolGrid.ChkIncludePartList.Checked = true;
								PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Checked;
								((dynamic)value).Symbol.ItemID.IsReadonly = true;
								if (varSelectedEnvelope.InternalProperties.Item("IncludedAccessoriesinPartsList") != null)
								{
									if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedEnvelope.InternalProperties.Item("IncludedAccessoriesinPartsList").Value.ToUpper(resManager.GetEnCurrentCulture()), "TRUE", false)))
									{
										int loopBound2 = Conversions.ToInteger(Operators.SubtractObject(varSelectedEnvelope.Accessories.Count, 1));
										for (int k = 0; k <= loopBound2; k++)
										{
											((dynamic)value).Accessories.Item(k).ItemID.IsReadonly = false;
										}
									}
									else
									{
										int loopBound3 = Conversions.ToInteger(Operators.SubtractObject(varSelectedEnvelope.Accessories.Count, 1));
										for (int l = 0; l <= loopBound3; l++)
										{
											((dynamic)value).Accessories.Item(l).ItemID.IsReadonly = true;
										}
									}
								}
							}
						}
						PropDesignReqrmentGrid.Visible = true;
						PanelDesignData.Visible = true;
						PropDesignReqrmentGrid.SelectedObject = varSelectedEnvelope.DesignData;
						PropDesignReqrmentGrid.NoteButton.Visible = true;
						PropModelDataGrid.Caption = resManager.GetString("EnvelopeData");
						PropModelDataGrid.SaveButtonVisible = false;
						PropModelDataGrid.FetchButtonVisible = false;
						PropModelDataGrid.SelectedObject = varSelectedEnvelope.ModelData;
						PropAccessoriesGrid.SelectedObject = varSelectedEnvelope.Accessories;
						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedEnvelope.Accessories.Count, 0, false)))
						{
							PropAccessoriesGrid.DeleteButton.Enabled = false;
							PropAccessoriesGrid.SaveButton.Enabled = false;
						}

						PropLinkedDocument.Visible = false;
						PropLinkedCADFiles.Visible = false;
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						varSelectedEnvelope = null;
					}
					else if (value is MiscComponent)
					{
						// Every main grid and panel is hidden, then only the symbol grid and its
						// panel are shown again, so a MiscComponent shows just its symbol. The
						// accessory and model-grid overrides at the end can still show those two
						// grids again.
						MiscComponent misccomponent = (MiscComponent)value;
						PropLinkedDocument.Visible = false;
						PanelLinkedDocument.Visible = false;
						PropLinkedCADFiles.Visible = false;
						PropSymbolGrid.Visible = false;
						PanelSymbol.Visible = false;
						PropDesignReqrmentGrid.Visible = false;
						PanelDesignData.Visible = false;
						PropModelDataGrid.Visible = false;
						PanelModelData.Visible = false;
						PropAccessoriesGrid.Visible = false;
						PanelAccessories.Visible = false;

						PropSymbolGrid.Visible = true;
						PanelSymbol.Visible = true;
						PropSymbolGrid.SelectedObject = misccomponent.Symbol;
						PropSymbolGrid.ChkIncludePartList.Enabled = false;
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						misccomponent = null;
					}
					else if (value is HyDSystem)
					{
						// For a whole system the grids take new roles: the symbol grid lists the
						// ordinary components, the design grid the external ports and the model
						// grid the envelopes. The system accessory and subsystem grids appear, and
						// each of these grids gets a WhiteSmoke background.
						HyDSystem varSelectedHYDSystem = (HyDSystem)value;

						PropSymbolGrid.propgrid.ViewBackColor = Color.WhiteSmoke;
						PropSymbolGrid.Caption = resManager.GetString("Components");
						PropSymbolGrid.IncludeinPartListVisible = false;

						PropDesignReqrmentGrid.propgrid.ViewBackColor = Color.WhiteSmoke;
						PropDesignReqrmentGrid.Caption = resManager.GetString("ExternalPorts");
						PropDesignReqrmentGrid.NoteButtonVisible = false;
						PropDesignReqrmentGrid.SelectedObject = varSelectedHYDSystem.Ports;
						PropModelDataGrid.Visible = true;
						PropModelDataGrid.propgrid.ViewBackColor = Color.WhiteSmoke;
						PropModelDataGrid.Caption = resManager.GetString("Envelopes");
						PropModelDataGrid.FetchButtonVisible = false;
						PropModelDataGrid.SaveButtonVisible = false;
						PropModelDataGrid.SelectedObject = varSelectedHYDSystem.Envelopes;
						PropAccessoriesGrid.Visible = false;
						PropLinkedDocument.Visible = false;
						PropLinkedCADFiles.Visible = false;
						PropSysAccessoriesGrid.Visible = true;
						PropNetListGrid.Visible = false;
						PropSysSubSystemGrid.Visible = true;
						PropSysAccessoriesGrid.propgrid.ViewBackColor = Color.WhiteSmoke;
						PropSysAccessoriesGrid.DeleteButtonVisible = true;
						PropSysAccessoriesGrid.DeleteButton.Enabled = false;
						PropSysAccessoriesGrid.SaveButtonVisible = true;
						PropSysAccessoriesGrid.NewButtonVisible = true;
						PropSysAccessoriesGrid.FetchButtonVisible = true;
						PropSysAccessoriesGrid.Caption = resManager.GetString("Accessories");
						PropSysAccessoriesGrid.SelectedObject = varSelectedHYDSystem.Accessories;

						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedHYDSystem.Accessories.Count, 0, false)))
						{
							PropSysAccessoriesGrid.DeleteButton.Enabled = false;
							PropSysAccessoriesGrid.SaveButton.Enabled = false;
						}
						PropSysSubSystemGrid.propgrid.ViewBackColor = Color.WhiteSmoke;
						PropSysSubSystemGrid.DeleteButtonVisible = false;
						PropSysSubSystemGrid.DeleteButton.Enabled = false;
						PropSysSubSystemGrid.SaveButtonVisible = false;
						PropSysSubSystemGrid.NewButtonVisible = false;
						PropSysSubSystemGrid.FetchButtonVisible = false;
						PropSysSubSystemGrid.Caption = resManager.GetString("SubSystems");

						if (Conversions.ToBoolean(Operators.ConditionalCompareObjectEqual(varSelectedHYDSystem.Accessories.Count, 0, false)))
						{
							PropSysSubSystemGrid.DeleteButton.Enabled = false;
							PropSysSubSystemGrid.SaveButton.Enabled = false;
						}
						// CheckSubSystem appends into these two new collections, splitting the
						// system's components by their IsSubSystem flag. The subsystem grid gets
						// the flagged components and the symbol grid gets the rest.
						var varPropGridComponents = new Components();
						var varPropGridSubSystems = new Components();
						this.CheckSubSystem(varSelectedHYDSystem.Components, ref varPropGridComponents, ref varPropGridSubSystems);
						PropSysSubSystemGrid.SelectedObject = varPropGridSubSystems;
						PropSymbolGrid.SelectedObject = varPropGridComponents;
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
						varSelectedHYDSystem = null;
					}
					else if (value != null)
					{
						// Any other non-null value is read as a list: Count is read late-bound,
						// and each array is sized Count - 1 + 1, which is Count. For three items,
						// four arrays of length 3 are filled with each item's DesignData,
						// ModelData, Accessories and Symbol and shown in multi-select mode. A
						// value without Count or an indexer throws into the catch.
						DesignData[] designDatatable = new DesignData[Conversions.ToInteger(Operators.SubtractObject(((dynamic)value).Count, 1) + 1)];

						ModelData[] modelDatatable = new ModelData[Conversions.ToInteger(Operators.SubtractObject(((dynamic)value).Count, 1) + 1)];
						Accessories[] accessoryDatatable = new Accessories[Conversions.ToInteger(Operators.SubtractObject(((dynamic)value).Count, 1) + 1)];
						Symbol[] symboltable = new Symbol[Conversions.ToInteger(Operators.SubtractObject(((dynamic)value).Count, 1) + 1)];
						var loopTo = Conversions.ToInteger(Operators.SubtractObject(((dynamic)value).Count, 1));
						for (int i = 0; i <= loopTo; i++)
						{
							designDatatable[i] = (DesignData)((dynamic)((System.Collections.IList)value)[i]).DesignData;
							modelDatatable[i] = (ModelData)((dynamic)((System.Collections.IList)value)[i]).ModelData;
							accessoryDatatable[i] = (Accessories)((dynamic)((System.Collections.IList)value)[i]).Accessories;
							symboltable[i] = (Symbol)((dynamic)((System.Collections.IList)value)[i]).Symbol;
						}

						PropSymbolGrid.SelectedObjects = symboltable;
						PropDesignReqrmentGrid.SelectedObjects = designDatatable;
						PropModelDataGrid.SelectedObjects = modelDatatable;
						PropAccessoriesGrid.SelectedObjects = accessoryDatatable;
						// Only the model grid's caption depends on the list type; any other list
						// type keeps the caption from the previous selection.
						if (value is Components)
						{
							PropModelDataGrid.Caption = resManager.GetString("ModelData");
						}
						else if (value is Ports)
						{
							PropModelDataGrid.Caption = resManager.GetString("PortData");
						}
						else if (value is Connections)
						{
							PropModelDataGrid.Caption = resManager.GetString("ConnectionData");
						}
					}
					else
					{
						// Null clears the child grids' selected objects and hides and disables
						// both checkboxes.
						PropSymbolGrid.SelectedObjects = null;
						PropSymbolGrid.ChkIncludePartList.Enabled = false;
						PropDesignReqrmentGrid.SelectedObjects = null;
						PropModelDataGrid.SelectedObjects = null;
						PropAccessoriesGrid.SelectedObjects = null;
						PropLinkedDocument.SelectedObjects = null;
						PropSysAccessoriesGrid.SelectedObjects = null;
						PropLinkedCADFiles.SelectedObjects = null;
						PropSymbolGrid.ChkPlugPort.Visible = false;
						PropSymbolGrid.ChkPlugPort.Enabled = false;
					}
					// The stored flags are applied last so they override the branches. The model
					// save button follows ModelSaveButtonVisible, except for connections and
					// envelopes, where it is always hidden; the fetch button follows
					// ModelFetchButtonVisible.
					if (VarModelDataSaveVisible)
					{
						PropModelDataGrid.SaveButtonVisible = true;
					}
					else
					{
						PropModelDataGrid.SaveButtonVisible = false;
					}
					PropModelDataGrid.FetchButton.Visible = VarModelFetchDataVisible;
					if (value is Connection | value is Envelope)
					{
						PropModelDataGrid.SaveButtonVisible = false;
					}
					// The accessory grid and its panel are shown only when AcessoryGridVisible is
					// set and the value is not a Connection. The model grid follows
					// EnvelopeGridVisible for every selection, including HyDSystem, even though
					// that branch had shown it.
					if (VarAcessGridVisible & !(value is Connection))
					{
						PropAccessoriesGrid.Visible = true;
						PanelAccessories.Visible = true;
					}
					else
					{
						PropAccessoriesGrid.Visible = false;
						PanelAccessories.Visible = false;
					}
					if (VarEnvGridVisible)
					{
						PropModelDataGrid.Visible = true;
						PanelModelData.Visible = true;
					}
					else
					{
						PropModelDataGrid.Visible = false;
						PanelModelData.Visible = false;
					}
				}
				catch (Exception)
				{
				}
				// Minimum heights are recalculated after all visibility changes, in a separate try
				// so that a failure above cannot prevent it.
				try
				{
					PropSymbolGrid.SetGridMinHeight();
					PropDesignReqrmentGrid.SetGridMinHeight();
					PropModelDataGrid.SetGridMinHeight();
					PropAccessoriesGrid.SetGridMinHeight();
					PropLinkedDocument.SetGridMinHeight();
					PropLinkedCADFiles.SetGridMinHeight();
					PropSysAccessoriesGrid.SetGridMinHeight();
				}
				catch (Exception)
				{
				}
			}
		}
	}
}
