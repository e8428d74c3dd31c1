/*
 * Handles multi-selection, DPI-scaled sizing and the passing of child grid events to the host for
 * the composite property grid. SetForSingleSelect expands every child grid and is called by the
 * SelectedObject setter. The SelectedObjects setter collapses the grids to a header strip and sets
 * the part-list or plugged-port checkbox to a combined state. Most handlers re-raise a child's
 * event as one of this control's public events, and several also turn Delete and Save on or off
 * depending on whether an Accessory row is selected. The remaining public members pass clipboard
 * actions, column width and tooltips to the child grids, or store flags that the SelectedObject
 * setter applies on its next assignment.
 */
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Configuration.Internal;
using System.Drawing;
using System.Drawing.Design;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace HyDrawSystem
{
    public partial class HyDrawPropertyGrid : UserControl
    {
        #region Functions to set visibility of Property Grids
        /// <summary>
        /// Function to Set visibilty and properties of PropertyGrids 
        /// </summary> 
        private void SetForSingleSelect()

        {
            // Each grid is expanded by uncollapsing its lower split panel and putting image 1 of
            // its image list on its expand/collapse button; SelectedObjects uses image 0 for the
            // collapsed state. If any grid throws, the grids after it are left unchanged.
            try
            {
                PropSymbolGrid.PropSplContainer.Panel2Collapsed = false;
                PropSymbolGrid.ExColButton.Image = PropSymbolGrid.ImageList1.Images[1];
                PropSymbolGrid.SetGridMinHeight();
                PropDesignReqrmentGrid.PropSplContainer.Panel2Collapsed = false;
                PropDesignReqrmentGrid.ExColButton.Image = PropDesignReqrmentGrid.ImageList1.Images[1];
                PropDesignReqrmentGrid.SetGridMinHeight();
                PropModelDataGrid.PropSplContainer.Panel2Collapsed = false;
                PropModelDataGrid.ExColButton.Image = PropModelDataGrid.ImageList1.Images[1];
                PropModelDataGrid.SetGridMinHeight();
                PropAccessoriesGrid.PropSplContainer.Panel2Collapsed = false;
                PropAccessoriesGrid.ExColButton.Image = PropAccessoriesGrid.ImageList1.Images[1];
                PropAccessoriesGrid.SetGridMinHeight();
                PropSysSubSystemGrid.PropSplContainer.Panel2Collapsed = false;
                PropSysSubSystemGrid.ExColButton.Image = PropSysSubSystemGrid.ImageList1.Images[1];
                PropSysSubSystemGrid.SetGridMinHeight();
                PropLinkedDocument.PropSplContainer.Panel2Collapsed = false;
                PropLinkedDocument.ExColButton.Image = PropLinkedDocument.ImageList1.Images[1];
                PropLinkedDocument.SetGridMinHeight();
                PropLinkedCADFiles.PropSplContainer.Panel2Collapsed = false;
                PropLinkedCADFiles.ExColButton.Image = PropLinkedCADFiles.ImageList1.Images[1];
                PropLinkedCADFiles.SetGridMinHeight();
                PropNetListGrid.PropSplContainer.Panel2Collapsed = false;
                PropNetListGrid.ExColButton.Image = PropNetListGrid.ImageList1.Images[1];
                PropNetListGrid.SetGridMinHeight();
            }
            catch (Exception ex)
            {

            }

        }

        /// <summary>
        /// This function is used for Fetch value according to DPI property 
        /// </summary>
        public double ChangeDimValueAccordingToDPI(double Value, Control oControl)
        {
            // The scale is DpiX / 96, done in float, so at 144 DPI a value of 24 becomes 36 and at
            // 96 DPI it is unchanged. A null control returns the value as given; an exception
            // returns 0.
            double ret = 0;
            float DPIScalerX = 0;
            try
            {
                if (oControl is object)
                {
                    // The Graphics of the first control passed in is kept in gph and reused by
                    // every later call, whatever control is passed; only its DpiX is read.
                    if (gph is null)
                        gph = oControl.CreateGraphics();

                    DPIScalerX = gph.DpiX / 96;
                    ret = Value * DPIScalerX;
                }
                else
                {
                    ret = Value;
                }
            }
            catch (Exception ex)
            {
            }
            return ret;
        }
        #endregion
        /// <summary>
        /// Setting a null array clears SelectedObject but keeps the previous array. A one-element
        /// array is stored without touching the grids. For two or more, varSelectedObject is
        /// overwritten with each element in turn and ends on the last, so the SelectedObject getter
        /// then returns that element.
        /// </summary>
        public object[] SelectedObjects
        {
            get
            {
                return varSelectedObjects;
            }
            set
            {
                try
                {
                    varSelectedObject = null;
                    if (value is object)
                    {
                        varSelectedObjects = value;
                        if (value.Length > 1)
                        {

                            // Each checkbox state is kept as a string: empty until the first item
                            // that has the property, then True or False from Conversions.ToString,
                            // or Intermediate once two items differ. Part-list values true, true,
                            // false give True, True and then Intermediate.
                            bool IsInclPartList = false;
                            string IsInclPartListOfSel = string.Empty;

                            int CompCount = 0;
                            int ConnCount = 0;

                            int PortCount = 0;

                            bool IsPlugPortPart = false;
                            string IsPlugPortPartOfSel = string.Empty;

                            // One flag covers both components and ports. After the first
                            // disagreement of either kind, no further item of either kind is
                            // compared, although counting goes on.
                            bool foundDifferentValues = false;
                            for (int SelObjCounter = 0, loopTo = varSelectedObjects.Length - 1; SelObjCounter <= loopTo; SelObjCounter++)
                            {
                                varSelectedObject = varSelectedObjects[SelObjCounter];
                                if (varSelectedObject is Component)
                                {
                                    var oComp = (Component)varSelectedObject;
                                    CompCount += 1;
                                    if (!foundDifferentValues)
                                    {
                                        bool isInPartsList = true;
                                        if (oComp.InternalProperties.Item("IncludedinPartsList") is object)
                                        {
                                            // Conversions.ToBoolean parses the upper-cased string,
                                            // so TRUE and FALSE convert. Text that is neither a
                                            // boolean nor a number throws, and the outer catch
                                            // then abandons the whole update.
                                            isInPartsList = Conversions.ToBoolean(oComp.InternalProperties.Item("IncludedinPartsList").Value.ToUpper(resManager.GetEnCurrentCulture()));
                                            if (!string.IsNullOrEmpty(IsInclPartListOfSel))
                                            {
                                                if (isInPartsList != IsInclPartList) // different values    
                                                {
                                                    IsInclPartListOfSel = "Intermediate";
                                                    foundDifferentValues = true;
                                                }
                                            }
                                            else
                                            {
                                                IsInclPartList = isInPartsList;
                                                IsInclPartListOfSel = Conversions.ToString(IsInclPartList);
                                            }
                                        }
                                    }
                                }
                                else if (varSelectedObject is Port)
                                {
                                    var oPort = (Port)varSelectedObject;
                                    PortCount += 1;
                                    if (!foundDifferentValues)
                                    {
                                        bool isPluggedPort = false;
                                        if (oPort.InternalProperties.Item("SymbolName") is object)
                                        {
                                            string symbolName = Conversions.ToString(oPort.InternalProperties.Item("SymbolName").Value.ToUpperInvariant());
                                            // This uses the same plugged-port rule as the Port
                                            // branch of the SelectedObject setter: the five listed
                                            // names and any name containing OPEN count as open,
                                            // and all others as plugged.
                                            if (symbolName.Equals("00148CIRCLE") | symbolName.Equals("00148D LINE") | symbolName.Equals("00148ELIPSE") | symbolName.Equals("00148RECTANGLE") | symbolName.Equals("00148SQUARE") | symbolName.Contains("OPEN"))
                                            {
                                                isPluggedPort = false;
                                            }
                                            else
                                            {
                                                isPluggedPort = true;
                                            }
                                            if (!string.IsNullOrEmpty(IsPlugPortPartOfSel))
                                            {
                                                if (isPluggedPort != IsPlugPortPart) // different values    
                                                {
                                                    IsPlugPortPartOfSel = "Intermediate";
                                                    foundDifferentValues = true;
                                                }
                                            }
                                            else
                                            {
                                                IsPlugPortPart = isPluggedPort;
                                                IsPlugPortPartOfSel = Conversions.ToString(IsPlugPortPart);
                                            }
                                        }
                                    }
                                }
                                else if (varSelectedObject is Connection)
                                {
                                    ConnCount += 1;
                                }
                            }
                            PropSymbolGrid.SelectedObjects = null;
                            // The part-list checkbox applies when every item is a component, or
                            // when at least one is a component and all the others are connections.
                            // For two components and one connection, 2 + 1 equals the length 3. A
                            // selection of only ports gets the plugged-port checkbox; any other
                            // mix hides both checkboxes.
                            if (CompCount == varSelectedObjects.Length || (CompCount >= 1 & CompCount + ConnCount == varSelectedObjects.Length))
                            {
                                PropSymbolGrid.ChkIncludePartList.Visible = true;
                                PropSymbolGrid.ChkIncludePartList.Enabled = true;
                                PropSymbolGrid.ChkPlugPort.Visible = false;
                                this.IncludeinPartListVisible = true;
                                PropSymbolGrid.Caption = resManager.GetString("Symbol");
                                // As in the single-select view, True shows the part-list box
                                // unchecked and False shows it checked. Intermediate, or no
                                // component having the property, gives Indeterminate.
                                if (IsInclPartListOfSel.ToUpperInvariant() == "TRUE")
                                {
                                    PropSymbolGrid.ChkIncludePartList.Checked = false;
                                    PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Unchecked;
                                }
                                else if (IsInclPartListOfSel.ToUpperInvariant() == "FALSE")
                                {
                                    PropSymbolGrid.ChkIncludePartList.Checked = true;
                                    PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Checked;
                                }
                                else
                                {
                                    PropSymbolGrid.ChkIncludePartList.CheckState = CheckState.Indeterminate;
                                }
                            }
                            else if (PortCount == varSelectedObjects.Length)
                            {
                                PropSymbolGrid.ChkIncludePartList.Visible = false;
                                PropSymbolGrid.ChkPlugPort.Visible = true;
                                PropSymbolGrid.ChkPlugPort.Enabled = true;
                                PropSymbolGrid.Caption = resManager.GetString("Port");
                                // The plugged-port mapping is direct: True checks the box, False
                                // clears it, and anything else shows Indeterminate.
                                if (IsPlugPortPartOfSel.ToUpperInvariant() == "FALSE")
                                {
                                    PropSymbolGrid.ChkPlugPort.Checked = false;
                                    PropSymbolGrid.ChkPlugPort.CheckState = CheckState.Unchecked;
                                }
                                else if (IsPlugPortPartOfSel.ToUpperInvariant() == "TRUE")
                                {
                                    PropSymbolGrid.ChkPlugPort.Checked = true;
                                    PropSymbolGrid.ChkPlugPort.CheckState = CheckState.Checked;
                                }
                                else
                                {
                                    PropSymbolGrid.ChkPlugPort.CheckState = CheckState.Indeterminate;
                                }
                            }
                            else
                            {
                                PropSymbolGrid.ChkIncludePartList.Visible = false;
                                PropSymbolGrid.ChkIncludePartList.Enabled = false;
                                PropSymbolGrid.ChkPlugPort.Visible = false;
                                PropSymbolGrid.ChkPlugPort.Enabled = false;
                            }
                            // Multi-select shows no sub-objects: every child grid is cleared and
                            // collapsed to a header strip 24 pixels high at 96 DPI.
                            // ChangeDimValueAccordingToDPI scales that height, for example to 30
                            // at 120 DPI, before rounding.
                            PropDesignReqrmentGrid.SelectedObjects = null;
                            this.PropModelDataGrid.SelectedObjects = null;
                            this.PropAccessoriesGrid.SelectedObjects = null;
                            this.PropSysSubSystemGrid.SelectedObjects = null;
                            this.PropLinkedDocument.SelectedObjects = null;
                            this.PropLinkedCADFiles.SelectedObjects = null;
                            this.PropNetListGrid.SelectedObjects = null;
                            this.PropDesignReqrmentGrid.BtnEditData.Enabled = false;
                            this.PropSymbolGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropSymbolGrid.ExColButton.Image = PropSymbolGrid.ImageList1.Images[0];
                            this.PropSymbolGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropDesignReqrmentGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropDesignReqrmentGrid.ExColButton.Image = PropDesignReqrmentGrid.ImageList1.Images[0];
                            this.PropDesignReqrmentGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropModelDataGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropModelDataGrid.ExColButton.Image = PropModelDataGrid.ImageList1.Images[0];
                            this.PropModelDataGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropAccessoriesGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropAccessoriesGrid.ExColButton.Image = PropAccessoriesGrid.ImageList1.Images[0];
                            this.PropAccessoriesGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropSysSubSystemGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropSysSubSystemGrid.ExColButton.Image = PropSysSubSystemGrid.ImageList1.Images[0];
                            this.PropSysSubSystemGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropSysSubSystemGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropSysSubSystemGrid.ExColButton.Image = PropSysSubSystemGrid.ImageList1.Images[0];
                            this.PropSysSubSystemGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropLinkedDocument.PropSplContainer.Panel2Collapsed = true;
                            this.PropLinkedDocument.ExColButton.Image = PropLinkedDocument.ImageList1.Images[0];
                            this.PropLinkedDocument.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropLinkedCADFiles.PropSplContainer.Panel2Collapsed = true;
                            this.PropLinkedCADFiles.ExColButton.Image = PropLinkedCADFiles.ImageList1.Images[0];
                            this.PropLinkedCADFiles.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));

                            this.PropNetListGrid.PropSplContainer.Panel2Collapsed = true;
                            this.PropNetListGrid.ExColButton.Image = PropNetListGrid.ImageList1.Images[0];
                            this.PropNetListGrid.Height = (int)Math.Round(this.ChangeDimValueAccordingToDPI(24.0, this));
                        }
                    }
                }
                catch (Exception ex)
                {
                }
            }
        }
        /// <summary>
        /// This is another name for SymbolLibraryPath, the folder root that the Port branch of
        /// SelectedObject searches for the plugged or open counterpart of a custom symbol.
        /// </summary>
        public string SymbolLibraryPathString
        {
            get
            {
                return this.SymbolLibraryPath;
            }
            set
            {
                this.SymbolLibraryPath = value;
            }
        }

        /// <summary>
        /// Appends to the two ref collections rather than replacing them. Each component whose
        /// IsSubSystem value upper-cases to TRUE goes to oSystemSubSystem; every other component,
        /// including those without the property, goes to oSystemComp. An exception stops the split
        /// and leaves the components already sorted where they are.
        /// </summary>
        private void CheckSubSystem(Components oMainComp, ref Components oSystemComp, ref Components oSystemSubSystem)
        {
            try
            {
                foreach (Component oComponent in oMainComp)
                {
                    if (oComponent.InternalProperties.PropertyExists("IsSubSystem"))
                    {
                        if (oComponent.InternalProperties.Item("IsSubSystem").Value.ToUpper(resManager.GetEnCurrentCulture()) == "TRUE")
                        {
                            oSystemSubSystem.Add(oComponent);
                        }
                        else
                        {
                            oSystemComp.Add(oComponent);
                        }
                    }
                    else
                    {
                        oSystemComp.Add(oComponent);
                    }
                }
            }
            catch (Exception ex)
            {

            }
        }

        /// <summary>
        /// These public events are re-raised by the child-grid handlers below. Each raise uses
        /// ?.Invoke, so an event with no subscribers does nothing.
        /// </summary>
        public event NoteButtonClickEventHandler NoteButtonClick;

        public event ModelDataFetchButtonClickEventHandler ModelDataFetchButtonClick;

        public event ModelDataSaveButtonClickEventHandler ModelDataSaveButtonClick;

        public event AccessoryFetchButtonClickEventHandler AccessoryFetchButtonClick;

        public event SystemAccessoryFetchButtonClickEventHandler SystemAccessoryFetchButtonClick;

        public event AccessoryNewButtonClickEventHandler AccessoryNewButtonClick;

        public event SystemAccessoryNewFetchButtonClickEventHandler SystemAccessoryNewFetchButtonClick;

        public event SystemAccessorySaveButtonClickEventHandler SystemAccessorySaveButtonClick;

        public event SystemAccessoryDeleteButtonClickEventHandler SystemAccessoryDeleteButtonClick;

        public event ModelDataConfigureCartridgeEventHandler ModelDataConfigureCartridge;

        public event ModelDataCompleteConfigureInfoEventHandler ModelDataCompleteConfigureInfo;
        public event ConnectionLineSizeEventHandler ConnectionLineSize;

        public event EditPortConnectionDataEventHandler EditPortConnectionData;

        public event IncludeInPartListClickEventHandler IncludeInPartListClick;

        public event AccessoryDeleteButtonClickEventHandler AccessoryDeleteButtonClick;

        public event AccessorySaveButtonClickEventHandler AccessorySaveButtonClick;

        public event PropGridKeyDownEventHandler PropGridKeyDown;

        public event PropGridEnterEventHandler PropGridEnter;

        public event PropGridMouseClickEventHandler PropGridMouseClick;

        public event SelectedGridItemChangedEventHandler SelectedGridItemChanged;

        public event DocumentDeleteButtonClickEventHandler DocumentDeleteButtonClick;

        public event DocumentFetchButtonClickEventHandler DocumentFetchButtonClick;

        public event CADFilesFetchButtonClickEventHandler CADFilesFetchButtonClick;

        public event CADFilesDeleteButtonClickEventHandler CADFilesDeleteButtonClick;

        public event PluggedPortClickEventHandler PluggedPortClick;

        /// <summary>
        /// The cartridge, fetch, note and port-edit handlers pass on only this control and the
        /// event args and drop the child's SelectedItem; the accessory and system accessory delete
        /// and save handlers do forward it.
        /// </summary>
        private void PropGrid3_CompleteCartridgeInfo(object sender, EventArgs e, object SelectedItem)
        {
            ModelDataCompleteConfigureInfo?.Invoke(this, e);
        }

        private void PropGrid3_ConfigureCartridge(object sender, EventArgs e, object SelectedItem)
        {
            ModelDataConfigureCartridge?.Invoke(this, e);
        }

        private void PropGrid3_FetchButtonClick(object sender, EventArgs e)
        {
            ModelDataFetchButtonClick?.Invoke(this, e);
        }

        private void PropGrid4_DeleteButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            AccessoryDeleteButtonClick?.Invoke(this, e, SelectedItem);
        }

        private void PropGrid4_FetchButtonClick(object sender, EventArgs e)
        {
            AccessoryFetchButtonClick?.Invoke(this, e);
        }

        private void PropSysAccessoriesGrid_DeleteButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            SystemAccessoryDeleteButtonClick?.Invoke(this, e, SelectedItem);
        }

        private void PropSysAccessoriesGrid_FetchButtonClick(object sender, EventArgs e)
        {
            SystemAccessoryFetchButtonClick?.Invoke(this, e);
        }

        private void PropGrid2_EditPortConnectionData(object sender, EventArgs e, object SelectedItem)
        {
            EditPortConnectionData?.Invoke(this, e);
        }

        /// <summary>
        /// AccessibleName tells which child raised the event. Choosing an Accessory in the
        /// accessory or system accessory grid enables that grid's Delete and Save. Any other item
        /// disables Delete on both grids but leaves Save as it was.
        /// </summary>
        private void PropGrid1_GridGotFocus(object sender, GridItem e)
        {
            try
            {
                // A sender that is not a Control throws here, and the catch then skips the
                // PropGridEnter raise as well.
                Control ctrl = (Control)sender;
                string accName = ctrl.AccessibleName;
                if (e?.Value is Accessory)
                {
                    if (accName == "PropAccessoriesGrid")
                    {
                        PropAccessoriesGrid.DeleteButton.Enabled = true;
                        PropAccessoriesGrid.SaveButton.Enabled = PropAccessoriesGrid.DeleteButton.Enabled;
                    }
                    else if (accName == "PropSysAccessoriesGrid")
                    {
                        PropSysAccessoriesGrid.DeleteButton.Enabled = true;
                        PropSysAccessoriesGrid.SaveButton.Enabled = PropSysAccessoriesGrid.DeleteButton.Enabled;
                    }
                }
                else
                {
                    PropAccessoriesGrid.DeleteButton.Enabled = false;
                    PropSysAccessoriesGrid.DeleteButton.Enabled = false;
                }
                // PropGridEnter carries the grid item itself as its argument, not event args.
                PropGridEnter?.Invoke(this, e);
            }
            catch (Exception ex)
            {
            }
        }

        private void PropModelDataGrid_SaveButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            ModelDataSaveButtonClick?.Invoke(this, e);
        }

        private void PropAccessoriesGrid_SaveButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            AccessorySaveButtonClick?.Invoke(this, e, SelectedItem);
        }

        /// <summary>
        /// This applies the same button rule as the focus handler, but with no try block and no
        /// null check, so a null grid item or a non-control sender throws to the caller.
        /// </summary>
        private void PropGrid1_GridMouseClick(object sender, GridItem e)
        {
            Control ctrl = (Control)sender;
            string accName = ctrl.AccessibleName;
            if (e.Value is Accessory)
            {
                if (accName == "PropAccessoriesGrid")
                {
                    PropAccessoriesGrid.DeleteButton.Enabled = true;
                    PropAccessoriesGrid.SaveButton.Enabled = PropAccessoriesGrid.DeleteButton.Enabled;
                }
                else if (accName == "PropSysAccessoriesGrid")
                {
                    PropSysAccessoriesGrid.DeleteButton.Enabled = true;
                    PropSysAccessoriesGrid.SaveButton.Enabled = PropSysAccessoriesGrid.DeleteButton.Enabled;
                }
            }
            else
            {
                PropAccessoriesGrid.DeleteButton.Enabled = false;
                PropSysAccessoriesGrid.DeleteButton.Enabled = false;
            }
            PropGridMouseClick?.Invoke(this, e);
        }

        private void PropSysAccessoriesGrid_NewButtonClick(object sender, EventArgs e)
        {
            SystemAccessoryNewFetchButtonClick?.Invoke(this, e);
        }

        private void PropSysAccessoriesGrid_SaveButtonClick(object sender, EventArgs e, object SelectedItem)
        {
            SystemAccessorySaveButtonClick?.Invoke(this, e, SelectedItem);
        }

        private void PropDesignReqrmentGrid_NoteButtonClick(object sender, EventArgs e)
        {
            NoteButtonClick?.Invoke(this, e);
        }

        private void PropSymbolGrid_IncludeInPartListClick(bool SelectedItem)
        {
            IncludeInPartListClick?.Invoke(SelectedItem);
        }

        private void PropSymbolGrid_PluggedPortClick(bool SelectedItem)
        {
            PluggedPortClick?.Invoke(SelectedItem);
        }

        private void PropSymbolGrid_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            SelectedGridItemChanged?.Invoke(this, e);
        }

        private void PropSysAccessoriesGrid_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            // Save is set from Delete on the next line, so both are on exactly when an Accessory
            // row is selected in the system accessory grid.
            if (e.NewSelection.Value is Accessory)
            {
                PropSysAccessoriesGrid.DeleteButton.Enabled = true;
            }
            else
            {
                PropSysAccessoriesGrid.DeleteButton.Enabled = false;
            }
            PropSysAccessoriesGrid.SaveButton.Enabled = PropSysAccessoriesGrid.DeleteButton.Enabled;
            SelectedGridItemChanged?.Invoke(this, e);
        }

        /// <summary>
        /// Only the linked-document Delete button is toggled here, for LinkedDocument or LinkedData
        /// rows, and no event is re-raised.
        /// </summary>
        private void PropLinkedDataGrid_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            if (e.NewSelection.Value is LinkedDocument | e.NewSelection.Value is LinkedData)
            {
                PropLinkedDocument.DeleteButton.Enabled = true;
            }
            else
            {
                PropLinkedDocument.DeleteButton.Enabled = false;
            }
        }

        private void PropAccessoriesGrid_SelectedGridItemChanged(object sender, SelectedGridItemChangedEventArgs e)
        {
            if (e.NewSelection.Value is Accessory)
            {
                PropAccessoriesGrid.DeleteButton.Enabled = true;
            }
            else
            {
                PropAccessoriesGrid.DeleteButton.Enabled = false;
            }
            // Save follows Delete here as well, so the accessory grid allows saving only while an
            // Accessory row is selected.
            PropAccessoriesGrid.SaveButton.Enabled = PropAccessoriesGrid.DeleteButton.Enabled;
            SelectedGridItemChanged?.Invoke(this, e);
        }

        private void HyDrawPropertyGrid_Load(object sender, EventArgs e)
        {
            Control.CheckForIllegalCrossThreadCalls = false;
            // The name column starts at 100 pixels at 96 DPI, scaled for the display, for example
            // 150 at 144 DPI.
            SetSpliterDistance((int)Math.Round(this.ChangeDimValueAccordingToDPI(100.0, this)));
        }

        private void PropGrid4_NewButtonClick(object sender, EventArgs e)
        {
            AccessoryNewButtonClick?.Invoke(this, e);
        }

        /// <summary>
        /// Each clipboard method passes the handle string unchanged to the same eight child grids
        /// in the same order; the child grids do the actual work.
        /// </summary>
        public void PasteText(string Hndle)
        {
            PropSymbolGrid.PasteText(Hndle);
            PropDesignReqrmentGrid.PasteText(Hndle);
            PropModelDataGrid.PasteText(Hndle);
            PropAccessoriesGrid.PasteText(Hndle);
            PropLinkedDocument.PasteText(Hndle);
            PropLinkedCADFiles.PasteText(Hndle);
            PropSysAccessoriesGrid.PasteText(Hndle);
            PropSysSubSystemGrid.PasteText(Hndle);
        }

        public void CopyText(string Hndle)
        {
            this.PropSymbolGrid.CopyText(Hndle);
            this.PropDesignReqrmentGrid.CopyText(Hndle);
            this.PropModelDataGrid.CopyText(Hndle);
            this.PropAccessoriesGrid.CopyText(Hndle);
            this.PropLinkedDocument.CopyText(Hndle);
            this.PropLinkedCADFiles.CopyText(Hndle);
            this.PropSysAccessoriesGrid.CopyText(Hndle);
            this.PropSysSubSystemGrid.CopyText(Hndle);
        }

        public void CutText(string Hndle)
        {
            this.PropSymbolGrid.CutText(Hndle);
            this.PropDesignReqrmentGrid.CutText(Hndle);
            this.PropModelDataGrid.CutText(Hndle);
            this.PropAccessoriesGrid.CutText(Hndle);
            this.PropLinkedDocument.CutText(Hndle);
            this.PropLinkedCADFiles.CutText(Hndle);
            this.PropSysAccessoriesGrid.CutText(Hndle);
            this.PropSysSubSystemGrid.CutText(Hndle);
        }

        public void DeleteText(string Hndle)
        {

            this.PropSymbolGrid.DeleteText(Hndle);
            this.PropDesignReqrmentGrid.DeleteText(Hndle);
            this.PropModelDataGrid.DeleteText(Hndle);
            this.PropAccessoriesGrid.DeleteText(Hndle);
            this.PropLinkedDocument.DeleteText(Hndle);
            this.PropLinkedCADFiles.DeleteText(Hndle);
            this.PropSysAccessoriesGrid.DeleteText(Hndle);
            this.PropSysSubSystemGrid.DeleteText(Hndle);
        }

        /// <summary>
        /// Highlighting is sent to four grids: symbol, design, model and subsystem.
        /// </summary>
        public void HighLightItem(string ItemLabel)
        {
            this.PropSymbolGrid.HighligtItem(ItemLabel);
            this.PropDesignReqrmentGrid.HighligtItem(ItemLabel);
            this.PropModelDataGrid.HighligtItem(ItemLabel);
            this.PropSysSubSystemGrid.HighligtItem(ItemLabel);
        }

        /// <summary>
        /// Sets the name-column width on the eight child grids; the load handler calls this with a
        /// DPI-scaled 100.
        /// </summary>
        public void SetSpliterDistance(int Distance)
        {
            this.PropSymbolGrid.InitialColumnWidth = Distance;
            this.PropDesignReqrmentGrid.InitialColumnWidth = Distance;
            this.PropModelDataGrid.InitialColumnWidth = Distance;
            this.PropAccessoriesGrid.InitialColumnWidth = Distance;
            this.PropLinkedDocument.InitialColumnWidth = Distance;
            this.PropLinkedCADFiles.InitialColumnWidth = Distance;
            this.PropSysAccessoriesGrid.InitialColumnWidth = Distance;

            this.PropSysSubSystemGrid.InitialColumnWidth = Distance;

        }

        /// <summary>
        /// Expects at least ten entries, read by position: 0 fetch, 1 save, 2 design-data note
        /// button, 3 new, 4 delete, 5 part-list checkbox and 9 edit-data button. A shorter array
        /// throws IndexOutOfRangeException, since there is no catch.
        /// </summary>
        public void SetToolTips(string[] ToolTipText)
        {
            string tPropFetchtheCartridgeSchematicBlocktoolTip = ToolTipText[0];
            string tPropSavetoDBtoolTip = ToolTipText[1];
            string tPropSavetoDBtoolTipforDesignReq = ToolTipText[2];
            string tPropNewtoolTip = ToolTipText[3];
            string tPropDeletetoolTip = ToolTipText[4];
            string tPropArrowtoolTip = ToolTipText[5];
            string PropSetApplicationName = ToolTipText[6];
            string PropSetubSystemTitleEditingText = ToolTipText[7];
            string PropSetubSystemTitleNewEditingText = ToolTipText[8];
            string PropNote = ToolTipText[9];

            PropSymbolGrid.ToolTip1.SetToolTip(PropSymbolGrid.ChkIncludePartList, tPropArrowtoolTip);
            PropSysSubSystemGrid.ToolTip1.SetToolTip(PropSysSubSystemGrid.ChkIncludePartList, tPropArrowtoolTip);

            PropDesignReqrmentGrid.ToolTip1.SetToolTip(PropDesignReqrmentGrid.NoteButton, tPropSavetoDBtoolTipforDesignReq);

            PropDesignReqrmentGrid.ToolTip1.SetToolTip(PropDesignReqrmentGrid.BtnEditData, PropNote);

            PropModelDataGrid.ToolTip1.SetToolTip(PropModelDataGrid.SaveButton, tPropSavetoDBtoolTip);
            PropModelDataGrid.ToolTip1.SetToolTip(PropModelDataGrid.FetchButton, tPropFetchtheCartridgeSchematicBlocktoolTip);

            PropAccessoriesGrid.ToolTip1.SetToolTip(PropAccessoriesGrid.FetchButton, tPropFetchtheCartridgeSchematicBlocktoolTip);
            PropAccessoriesGrid.ToolTip1.SetToolTip(PropAccessoriesGrid.SaveButton, tPropSavetoDBtoolTip);
            PropAccessoriesGrid.ToolTip1.SetToolTip(PropAccessoriesGrid.NewButton, tPropNewtoolTip);
            PropAccessoriesGrid.ToolTip1.SetToolTip(PropAccessoriesGrid.DeleteButton, tPropDeletetoolTip);

            PropLinkedDocument.ToolTip1.SetToolTip(PropLinkedDocument.FetchButton, tPropFetchtheCartridgeSchematicBlocktoolTip);
            PropLinkedDocument.ToolTip1.SetToolTip(PropLinkedDocument.SaveButton, tPropSavetoDBtoolTip);
            PropLinkedDocument.ToolTip1.SetToolTip(PropLinkedDocument.NewButton, tPropNewtoolTip);
            PropLinkedDocument.ToolTip1.SetToolTip(PropLinkedDocument.DeleteButton, tPropDeletetoolTip);

            PropLinkedCADFiles.ToolTip1.SetToolTip(PropLinkedCADFiles.FetchButton, tPropFetchtheCartridgeSchematicBlocktoolTip);
            PropLinkedCADFiles.ToolTip1.SetToolTip(PropLinkedCADFiles.SaveButton, tPropSavetoDBtoolTip);
            PropLinkedCADFiles.ToolTip1.SetToolTip(PropLinkedCADFiles.NewButton, tPropNewtoolTip);
            PropLinkedCADFiles.ToolTip1.SetToolTip(PropLinkedCADFiles.DeleteButton, tPropDeletetoolTip);

            PropSysAccessoriesGrid.ToolTip1.SetToolTip(PropSysAccessoriesGrid.FetchButton, tPropFetchtheCartridgeSchematicBlocktoolTip);
            PropSysAccessoriesGrid.ToolTip1.SetToolTip(PropSysAccessoriesGrid.SaveButton, tPropSavetoDBtoolTip);
            PropSysAccessoriesGrid.ToolTip1.SetToolTip(PropSysAccessoriesGrid.NewButton, tPropNewtoolTip);
            PropSysAccessoriesGrid.ToolTip1.SetToolTip(PropSysAccessoriesGrid.DeleteButton, tPropDeletetoolTip);
        }

        /// <summary>
        /// Enabled is applied to the model grid's Save button at once; the SelectedObject setter
        /// changes only that button's visibility.
        /// </summary>
        public bool ModelSaveButtonEnabled
        {
            set
            {
                PropModelDataGrid.SaveButton.Enabled = value;
            }

            get
            {
                return PropModelDataGrid.SaveButton.Enabled;
            }
        }

        /// <summary>
        /// This flag and the next three only store a value. ModelSaveButtonVisible,
        /// ModelFetchButtonVisible, AcessoryGridVisible and EnvelopeGridVisible take effect at the
        /// end of the next SelectedObject assignment, not when they are set.
        /// </summary>
        public bool ModelSaveButtonVisible
        {
            set
            {
                VarModelDataSaveVisible = value;
            }

            get
            {
                return VarModelDataSaveVisible;
            }
        }

        public bool ModelFetchButtonVisible
        {
            set
            {
                VarModelFetchDataVisible = value;
            }

            get
            {
                return VarModelFetchDataVisible;
            }
        }

        public bool AcessoryGridVisible
        {
            set
            {
                VarAcessGridVisible = value;
            }

            get
            {
                return VarAcessGridVisible;
            }
        }

        public bool EnvelopeGridVisible
        {
            set
            {
                VarEnvGridVisible = value;
            }

            get
            {
                return VarEnvGridVisible;
            }
        }

        public bool CompleteCartrigeInfoVisible
        {
            set
            {
                VarCompleteCardgInfoVisible = value;
            }

            get
            {
                return VarCompleteCardgInfoVisible;
            }
        }

        /// <summary>
        /// Stores the value only; the SelectedObjects setter sets it to true when the part-list
        /// checkbox applies to a multi-selection.
        /// </summary>
        public bool IncludeinPartListVisible
        {
            set
            {
                VarIncludeinPartListVisible = value;
            }

            get
            {
                return VarIncludeinPartListVisible;
            }
        }

        /// <summary>
        /// Forwards only this control and the args; the child's SelectedItem is not passed on.
        /// </summary>
        private void PropGrid3_ConnectionLineSize(object sender, EventArgs e, object SelectedItem)
        {
            ConnectionLineSize?.Invoke(this, e);
        }
    }
}
