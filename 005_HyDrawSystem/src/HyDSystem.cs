/*
 * Holds one drawing's six item collections (components, ports, connections, envelopes,
 * miscellaneous components and accessories) and raises their change events again as its own
 * events, so a host subscribes in one place. Each collection is stored through a private property
 * whose setter moves the forwarding handlers from the old collection to the new one, so the wiring
 * happens when the constructor assigns the collections. Lookup, removal and selection by symbol ID
 * all search the collections in one fixed order: components, ports, connections, envelopes, then
 * miscellaneous components. Each acts on the first match only. Accessories take no part in ID
 * lookup or selection; they only feed events.
 */
using System;
using System.Runtime.CompilerServices;
using Microsoft.VisualBasic;
namespace HyDrawSystem;

public class HyDSystem
{
	/// <summary>
	/// Most item events share ObjectPropertyChangedEventArgs. The Object* accessory delegates carry
	/// ObjectAccesryChangedEventArgs raised by items, while the System* ones carry
	/// AccesryPropertyChangedEventArgs raised by the Accessories collection.
	/// </summary>
	public delegate void ObjectFerruleIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectItemIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectAssemblyIDChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectBalloonTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectSymbolTypeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectPhysicalConnectionChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectDesignDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectModelDataValeChangedEventHandler(object sender, ObjectPropertyChangedEventArgs e);

	public delegate void ObjectDisplayStateChangedEventHandler(object sender, ObjectDiaplayStateChangedEventArgs e);

	public delegate void ObjectAccesryItemIDChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);

	public delegate void ObjectAccesryModelDataChangedEventHandler(object sender, ObjectAccesryChangedEventArgs e);

	public delegate void SystemAccesryItemIDChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);

	public delegate void SystemAccesryModelDataChangedEventHandler(object sender, AccesryPropertyChangedEventArgs e);

	/// <summary>
	/// These backing fields are only touched through the matching private properties below.
	/// Assigning a field directly would skip the event hookup, and the host would stop hearing from
	/// that collection.
	/// </summary>
	private Components _hydComps;

	private Ports _hydPorts;

	private Connections _hydConnections;

	private Accessories _Accesres;

	private MiscComponents _hydMiscComps;

	private Envelopes _hydEnvelopes;

	/// <summary>
	/// Every collection is assigned through its property, not its field, so each assignment runs
	/// the setter that subscribes the forwarding handlers. A freshly built system therefore already
	/// reports changes from all six collections.
	/// </summary>
	public HyDSystem()
	{
		hydComps = new Components();
		hydPorts = new Ports();
		hydConnections = new Connections();
		Accesres = new Accessories();
		hydEnvelopes = new Envelopes();
		hydMiscComps = new MiscComponents();
	}

	/// <summary>
	/// Chains to the parameterless constructor first, so the collections exist before the
	/// application object is stored. PublicModule.oApp is static, so each system built this way
	/// replaces the value seen by every other instance.
	/// </summary>
	public HyDSystem(object Application)
		: this()
	{
		PublicModule.oApp = Application;
	}

	public MiscComponents MiscComponents => hydMiscComps;

	public Accessories Accessories => Accesres;

	public Envelopes Envelopes => hydEnvelopes;

	/// <summary>
	/// Builds a new Components collection on every read by scanning all components for IsSelected.
	/// If the scan throws partway, the items gathered so far are returned instead of an error, so
	/// the result can be partial or empty.
	/// </summary>
	public Components SelectedComponents
	{
		get
		{
			Components components = new Components();
			try
			{
				foreach (Component hydComp in hydComps)
				{
					if (hydComp.IsSelected)
					{
						components.Add(hydComp);
					}
				}
				return components;
			}
			catch (Exception ex)
			{
				return components;
			}
		}
	}

	/// <summary>
	/// Uses the same scan over ports: a new collection on each read, partial if the scan throws.
	/// </summary>
	public Ports SelectedPorts
	{
		get
		{
			Ports ports = new Ports();
			try
			{
				foreach (Port hydPort in hydPorts)
				{
					if (hydPort.IsSelected)
					{
						ports.Add(hydPort);
					}
				}
				return ports;
			}
			catch (Exception ex)
			{
				return ports;
			}
		}
	}

	/// <summary>
	/// Uses the same scan over connections, with the same partial result if the loop throws.
	/// </summary>
	public Connections SelectedConnections
	{
		get
		{
			Connections connections = new Connections();
			try
			{
				foreach (Connection hydConnection in hydConnections)
				{
					if (hydConnection.IsSelected)
					{
						connections.Add(hydConnection);
					}
				}
				return connections;
			}
			catch (Exception ex)
			{
				return connections;
			}
		}
	}

	/// <summary>
	/// Uses the same scan over envelopes. There is no selected-items property for miscellaneous
	/// components or accessories.
	/// </summary>
	public Envelopes SelectedEnvelopes
	{
		get
		{
			Envelopes envelopes = new Envelopes();
			try
			{
				foreach (Envelope hydEnvelope in hydEnvelopes)
				{
					if (hydEnvelope.IsSelected)
					{
						envelopes.Add(hydEnvelope);
					}
				}
				return envelopes;
			}
			catch (Exception ex)
			{
				return envelopes;
			}
		}
	}

	/// <summary>
	/// These getters return the stored collections themselves, not copies, so callers that add or
	/// remove items change the drawing and keep its event forwarding.
	/// </summary>
	public Components Components => hydComps;

	public Ports Ports => hydPorts;

	public Connections Connections => hydConnections;

	/// <summary>
	/// Hosts subscribe here. Every forwarder raises its event with ?.Invoke, so an event with no
	/// subscribers is skipped rather than throwing.
	/// </summary>
	public event ObjectFerruleIDChangedEventHandler ObjectFerruleIDChanged;

	public event ObjectItemIDChangedEventHandler ObjectItemIDChanged;

	public event ObjectAssemblyIDChangedEventHandler ObjectAssemblyIDChanged;

	public event ObjectBalloonTypeChangedEventHandler ObjectBalloonTypeChanged;

	public event ObjectSymbolTypeChangedEventHandler ObjectSymbolTypeChanged;

	public event ObjectPhysicalConnectionChangedEventHandler ObjectPhysicalConnectionChanged;

	public event ObjectDesignDataValeChangedEventHandler ObjectDesignDataValeChanged;

	public event ObjectModelDataValeChangedEventHandler ObjectModelDataValeChanged;

	public event ObjectDisplayStateChangedEventHandler ObjectDisplayStateChanged;

	public event ObjectAccesryItemIDChangedEventHandler ObjectAccesryItemIDChanged;

	public event ObjectAccesryModelDataChangedEventHandler ObjectAccesryModelDataChanged;

	public event SystemAccesryItemIDChangedEventHandler SystemAccesryItemIDChanged;

	public event SystemAccesryModelDataChangedEventHandler SystemAccesryModelDataChanged;

	/// <summary>
	/// The item forwarders pass the original sender on, so a handler sees the object that changed,
	/// not this system. One handler serves several collections: the handlers whose names start with
	/// hydComps_ are also attached to ports, connections, envelopes and miscellaneous components.
	/// </summary>
	private void hydComps_CompntAccesryItemIDChanged(object sender, ObjectAccesryChangedEventArgs e)
	{
		this.ObjectAccesryItemIDChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntAccesryModelDataChanged(object sender, ObjectAccesryChangedEventArgs e)
	{
		this.ObjectAccesryModelDataChanged?.Invoke(sender, e);
	}

	/// <summary>
	/// Assembly-ID changes from envelopes and from components both arrive at
	/// ObjectAssemblyIDChanged. Ports, connections and miscellaneous components never subscribe to
	/// an assembly-ID event here.
	/// </summary>
	private void hydEnvelopes_AssemblyIDChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectAssemblyIDChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntBalloonTypeChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectBalloonTypeChanged?.Invoke(sender, e);
	}

	/// <summary>
	/// Only the Connections collection feeds ObjectPhysicalConnectionChanged.
	/// </summary>
	private void hydConnections_ConnectionChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectPhysicalConnectionChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntDesignDataValeChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectDesignDataValeChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntDisplayStateChanged(object sender, ObjectDiaplayStateChangedEventArgs e)
	{
		this.ObjectDisplayStateChanged?.Invoke(sender, e);
	}

	/// <summary>
	/// Only miscellaneous components are wired to ferrule-ID changes.
	/// </summary>
	private void hydMiscComps_FerruleIDChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectFerruleIDChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntItemIDChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectItemIDChanged?.Invoke(sender, e);
	}

	private void hydComps_AssemblyIDChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectAssemblyIDChanged?.Invoke(sender, e);
	}

	private void hydComps_CompntModelDataValeChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectModelDataValeChanged?.Invoke(sender, e);
	}

	private void hydComps_SymbolTypeChanged(object sender, ObjectPropertyChangedEventArgs e)
	{
		this.ObjectSymbolTypeChanged?.Invoke(sender, e);
	}

	/// <summary>
	/// Unlike the item forwarders, these two pass this system as the sender. Handlers of the
	/// System* events therefore cannot get the originating collection from sender.
	/// </summary>
	private void Accesres_ItemIDChanged(object sender, AccesryPropertyChangedEventArgs e)
	{
		this.SystemAccesryItemIDChanged?.Invoke(this, e);
	}

	private void Accesres_MdoelDataValueChanged(object sender, AccesryPropertyChangedEventArgs e)
	{
		this.SystemAccesryModelDataChanged?.Invoke(this, e);
	}

	/// <summary>
	/// Synchronized locks on this instance for both get and set, so a swap and concurrent reads do
	/// not overlap. The setter first detaches every handler from the outgoing collection, then
	/// attaches the same set to the incoming one. Without the detach, a replaced collection would
	/// keep raising this system's events. Assigning null leaves nothing attached.
	/// </summary>
	private MiscComponents hydMiscComps
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _hydMiscComps;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_hydMiscComps != null)
			{
				_hydMiscComps.AccesryItemIDChanged -= hydComps_CompntAccesryItemIDChanged;
				_hydMiscComps.AccesryModelDataChanged -= hydComps_CompntAccesryModelDataChanged;
				_hydMiscComps.BalloonTypeChanged -= hydComps_CompntBalloonTypeChanged;
				_hydMiscComps.DesignDataValeChanged -= hydComps_CompntDesignDataValeChanged;
				_hydMiscComps.DisplayStateChanged -= hydComps_CompntDisplayStateChanged;
				_hydMiscComps.FerruleIDChanged -= hydMiscComps_FerruleIDChanged;
				_hydMiscComps.ItemIDChanged -= hydComps_CompntItemIDChanged;
				_hydMiscComps.ModelDataValeChanged -= hydComps_CompntModelDataValeChanged;
				_hydMiscComps.SymbolTypeChanged -= hydComps_SymbolTypeChanged;
			}
			_hydMiscComps = value;
			if (_hydMiscComps != null)
			{
				_hydMiscComps.AccesryItemIDChanged += hydComps_CompntAccesryItemIDChanged;
				_hydMiscComps.AccesryModelDataChanged += hydComps_CompntAccesryModelDataChanged;
				_hydMiscComps.BalloonTypeChanged += hydComps_CompntBalloonTypeChanged;
				_hydMiscComps.DesignDataValeChanged += hydComps_CompntDesignDataValeChanged;
				_hydMiscComps.DisplayStateChanged += hydComps_CompntDisplayStateChanged;
				_hydMiscComps.FerruleIDChanged += hydMiscComps_FerruleIDChanged;
				_hydMiscComps.ItemIDChanged += hydComps_CompntItemIDChanged;
				_hydMiscComps.ModelDataValeChanged += hydComps_CompntModelDataValeChanged;
				_hydMiscComps.SymbolTypeChanged += hydComps_SymbolTypeChanged;
			}
		}
	}

	/// <summary>
	/// Uses the same detach, assign, attach order. Envelopes add AssemblyIDChanged through their
	/// own forwarder and have no ferrule event.
	/// </summary>
	private Envelopes hydEnvelopes
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _hydEnvelopes;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_hydEnvelopes != null)
			{
				_hydEnvelopes.AccesryItemIDChanged -= hydComps_CompntAccesryItemIDChanged;
				_hydEnvelopes.AccesryModelDataChanged -= hydComps_CompntAccesryModelDataChanged;
				_hydEnvelopes.AssemblyIDChanged -= hydEnvelopes_AssemblyIDChanged;
				_hydEnvelopes.BalloonTypeChanged -= hydComps_CompntBalloonTypeChanged;
				_hydEnvelopes.DesignDataValeChanged -= hydComps_CompntDesignDataValeChanged;
				_hydEnvelopes.DisplayStateChanged -= hydComps_CompntDisplayStateChanged;
				_hydEnvelopes.ItemIDChanged -= hydComps_CompntItemIDChanged;
				_hydEnvelopes.ModelDataValeChanged -= hydComps_CompntModelDataValeChanged;
				_hydEnvelopes.SymbolTypeChanged -= hydComps_SymbolTypeChanged;
			}
			_hydEnvelopes = value;
			if (_hydEnvelopes != null)
			{
				_hydEnvelopes.AccesryItemIDChanged += hydComps_CompntAccesryItemIDChanged;
				_hydEnvelopes.AccesryModelDataChanged += hydComps_CompntAccesryModelDataChanged;
				_hydEnvelopes.AssemblyIDChanged += hydEnvelopes_AssemblyIDChanged;
				_hydEnvelopes.BalloonTypeChanged += hydComps_CompntBalloonTypeChanged;
				_hydEnvelopes.DesignDataValeChanged += hydComps_CompntDesignDataValeChanged;
				_hydEnvelopes.DisplayStateChanged += hydComps_CompntDisplayStateChanged;
				_hydEnvelopes.ItemIDChanged += hydComps_CompntItemIDChanged;
				_hydEnvelopes.ModelDataValeChanged += hydComps_CompntModelDataValeChanged;
				_hydEnvelopes.SymbolTypeChanged += hydComps_SymbolTypeChanged;
			}
		}
	}

	/// <summary>
	/// The subscription list must match the unsubscription list exactly, or a handler stays
	/// attached to a replaced collection and its events keep reaching the host.
	/// </summary>
	private Components hydComps
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _hydComps;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_hydComps != null)
			{
				_hydComps.AccesryItemIDChanged -= hydComps_CompntAccesryItemIDChanged;
				_hydComps.AccesryModelDataChanged -= hydComps_CompntAccesryModelDataChanged;
				_hydComps.BalloonTypeChanged -= hydComps_CompntBalloonTypeChanged;
				_hydComps.DesignDataValeChanged -= hydComps_CompntDesignDataValeChanged;
				_hydComps.DisplayStateChanged -= hydComps_CompntDisplayStateChanged;
				_hydComps.ItemIDChanged -= hydComps_CompntItemIDChanged;
				_hydComps.AssemblyIDChanged -= hydComps_AssemblyIDChanged;
				_hydComps.ModelDataValeChanged -= hydComps_CompntModelDataValeChanged;
				_hydComps.SymbolTypeChanged -= hydComps_SymbolTypeChanged;
			}
			_hydComps = value;
			if (_hydComps != null)
			{
				_hydComps.AccesryItemIDChanged += hydComps_CompntAccesryItemIDChanged;
				_hydComps.AccesryModelDataChanged += hydComps_CompntAccesryModelDataChanged;
				_hydComps.BalloonTypeChanged += hydComps_CompntBalloonTypeChanged;
				_hydComps.DesignDataValeChanged += hydComps_CompntDesignDataValeChanged;
				_hydComps.DisplayStateChanged += hydComps_CompntDisplayStateChanged;
				_hydComps.ItemIDChanged += hydComps_CompntItemIDChanged;
				_hydComps.AssemblyIDChanged += hydComps_AssemblyIDChanged;
				_hydComps.ModelDataValeChanged += hydComps_CompntModelDataValeChanged;
				_hydComps.SymbolTypeChanged += hydComps_SymbolTypeChanged;
			}
		}
	}

	/// <summary>
	/// Ports get only the eight shared item events, with no assembly-ID, ferrule or
	/// physical-connection wiring.
	/// </summary>
	private Ports hydPorts
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _hydPorts;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_hydPorts != null)
			{
				_hydPorts.AccesryItemIDChanged -= hydComps_CompntAccesryItemIDChanged;
				_hydPorts.AccesryModelDataChanged -= hydComps_CompntAccesryModelDataChanged;
				_hydPorts.BalloonTypeChanged -= hydComps_CompntBalloonTypeChanged;
				_hydPorts.DesignDataValeChanged -= hydComps_CompntDesignDataValeChanged;
				_hydPorts.DisplayStateChanged -= hydComps_CompntDisplayStateChanged;
				_hydPorts.ItemIDChanged -= hydComps_CompntItemIDChanged;
				_hydPorts.ModelDataValeChanged -= hydComps_CompntModelDataValeChanged;
				_hydPorts.SymbolTypeChanged -= hydComps_SymbolTypeChanged;
			}
			_hydPorts = value;
			if (_hydPorts != null)
			{
				_hydPorts.AccesryItemIDChanged += hydComps_CompntAccesryItemIDChanged;
				_hydPorts.AccesryModelDataChanged += hydComps_CompntAccesryModelDataChanged;
				_hydPorts.BalloonTypeChanged += hydComps_CompntBalloonTypeChanged;
				_hydPorts.DesignDataValeChanged += hydComps_CompntDesignDataValeChanged;
				_hydPorts.DisplayStateChanged += hydComps_CompntDisplayStateChanged;
				_hydPorts.ItemIDChanged += hydComps_CompntItemIDChanged;
				_hydPorts.ModelDataValeChanged += hydComps_CompntModelDataValeChanged;
				_hydPorts.SymbolTypeChanged += hydComps_SymbolTypeChanged;
			}
		}
	}

	/// <summary>
	/// Connections add PhysicalConnectionChanged to the shared set of item events.
	/// </summary>
	private Connections hydConnections
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _hydConnections;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_hydConnections != null)
			{
				_hydConnections.AccesryItemIDChanged -= hydComps_CompntAccesryItemIDChanged;
				_hydConnections.AccesryModelDataChanged -= hydComps_CompntAccesryModelDataChanged;
				_hydConnections.BalloonTypeChanged -= hydComps_CompntBalloonTypeChanged;
				_hydConnections.PhysicalConnectionChanged -= hydConnections_ConnectionChanged;
				_hydConnections.DesignDataValeChanged -= hydComps_CompntDesignDataValeChanged;
				_hydConnections.DisplayStateChanged -= hydComps_CompntDisplayStateChanged;
				_hydConnections.ItemIDChanged -= hydComps_CompntItemIDChanged;
				_hydConnections.ModelDataValeChanged -= hydComps_CompntModelDataValeChanged;
				_hydConnections.SymbolTypeChanged -= hydComps_SymbolTypeChanged;
			}
			_hydConnections = value;
			if (_hydConnections != null)
			{
				_hydConnections.AccesryItemIDChanged += hydComps_CompntAccesryItemIDChanged;
				_hydConnections.AccesryModelDataChanged += hydComps_CompntAccesryModelDataChanged;
				_hydConnections.BalloonTypeChanged += hydComps_CompntBalloonTypeChanged;
				_hydConnections.PhysicalConnectionChanged += hydConnections_ConnectionChanged;
				_hydConnections.DesignDataValeChanged += hydComps_CompntDesignDataValeChanged;
				_hydConnections.DisplayStateChanged += hydComps_CompntDisplayStateChanged;
				_hydConnections.ItemIDChanged += hydComps_CompntItemIDChanged;
				_hydConnections.ModelDataValeChanged += hydComps_CompntModelDataValeChanged;
				_hydConnections.SymbolTypeChanged += hydComps_SymbolTypeChanged;
			}
		}
	}

	/// <summary>
	/// Accessories raise only two events. The second is spelled MdoelDataValueChanged on the
	/// collection itself, and the handler name follows that spelling.
	/// </summary>
	private Accessories Accesres
	{
		[MethodImpl(MethodImplOptions.Synchronized)]
		get
		{
			return _Accesres;
		}
		[MethodImpl(MethodImplOptions.Synchronized)]
		set
		{
			if (_Accesres != null)
			{
				_Accesres.ItemIDChanged -= Accesres_ItemIDChanged;
				_Accesres.MdoelDataValueChanged -= Accesres_MdoelDataValueChanged;
			}
			_Accesres = value;
			if (_Accesres != null)
			{
				_Accesres.ItemIDChanged += Accesres_ItemIDChanged;
				_Accesres.MdoelDataValueChanged += Accesres_MdoelDataValueChanged;
			}
		}
	}

	/// <summary>
	/// Removes at most one item: the one in the first collection, in search order, whose
	/// ItembyNameID returns non-null. For example, if the same ID were in both Ports and Envelopes,
	/// only the port is removed and the envelope stays. Returns false when no collection has the ID
	/// and also when any lookup or removal throws, so false can also mean a failed removal.
	/// </summary>
	public bool RemoveItembyID(string SymbolNameID)
	{
		try
		{
			if (this.Components.ItembyNameID(SymbolNameID) != null)
			{
				this.Components.RemoveItembyNameID(SymbolNameID);
				return true;
			}
			if (this.Ports.ItembyNameID(SymbolNameID) != null)
			{
				this.Ports.RemoveItembyNameID(SymbolNameID);
				return true;
			}
			if (this.Connections.ItembyNameID(SymbolNameID) != null)
			{
				this.Connections.RemoveItembyNameID(SymbolNameID);
				return true;
			}
			if (this.Envelopes.ItembyNameID(SymbolNameID) != null)
			{
				this.Envelopes.RemoveItembyNameID(SymbolNameID);
				return true;
			}
			if (this.hydMiscComps.ItembyNameID(SymbolNameID) != null)
			{
				this.hydMiscComps.RemoveItembyNameID(SymbolNameID);
				return true;
			}
			return false;
		}
		catch (Exception ex)
		{
		}
		return false;
	}

	/// <summary>
	/// Returns object because the item may come from any of five collections, so callers must test
	/// its type. The search order matches RemoveItembyID, so for a duplicated ID both methods act
	/// on the same item. A hit costs two lookups in the matching collection, and null means either
	/// not found or a lookup threw.
	/// </summary>
	public object GetItembyID(string SymbolNameID)
	{
		try
		{
			if (this.Components.ItembyNameID(SymbolNameID) != null)
			{
				return this.Components.ItembyNameID(SymbolNameID);
			}
			if (this.Ports.ItembyNameID(SymbolNameID) != null)
			{
				return this.Ports.ItembyNameID(SymbolNameID);
			}
			if (this.Connections.ItembyNameID(SymbolNameID) != null)
			{
				return this.Connections.ItembyNameID(SymbolNameID);
			}
			if (this.Envelopes.ItembyNameID(SymbolNameID) != null)
			{
				return this.Envelopes.ItembyNameID(SymbolNameID);
			}
			if (this.hydMiscComps.ItembyNameID(SymbolNameID) != null)
			{
				return this.hydMiscComps.ItembyNameID(SymbolNameID);
			}
			return null;
		}
		catch (Exception ex)
		{
		}
		return null;
	}

	/// <summary>
	/// Marks the first matching item as selected without clearing any others, so repeated calls
	/// build up a multi-item selection that the Selected* properties then report. ClearSelection is
	/// the way to start over. Returns false when the ID is absent or a lookup throws.
	/// </summary>
	public bool AddToSelection(string SymbolNameID)
	{
		try
		{
			if (this.Components.ItembyNameID(SymbolNameID) != null)
			{
				this.Components.ItembyNameID(SymbolNameID).IsSelected = true;
				return true;
			}
			if (this.Ports.ItembyNameID(SymbolNameID) != null)
			{
				this.Ports.ItembyNameID(SymbolNameID).IsSelected = true;
				return true;
			}
			if (this.Connections.ItembyNameID(SymbolNameID) != null)
			{
				this.Connections.ItembyNameID(SymbolNameID).IsSelected = true;
				return true;
			}
			if (this.Envelopes.ItembyNameID(SymbolNameID) != null)
			{
				this.Envelopes.ItembyNameID(SymbolNameID).IsSelected = true;
				return true;
			}
			if (this.hydMiscComps.ItembyNameID(SymbolNameID) != null)
			{
				this.hydMiscComps.ItembyNameID(SymbolNameID).IsSelected = true;
				return true;
			}
			return false;
		}
		catch (Exception ex)
		{
		}
		return false;
	}

	/// <summary>
	/// Uses dynamic, so IsSelected is bound at run time on each item, and an item without a
	/// settable IsSelected throws. One try wraps all five loops, so an exception stops the
	/// remaining loops and leaves later collections, such as envelopes or miscellaneous components,
	/// still selected. Accessories are not touched.
	/// </summary>
	public void ClearSelection()
	{
		try
		{
			foreach (dynamic hydComp in this.Components)
			{
				hydComp.IsSelected = false;
			}
			foreach (dynamic hydPort in this.Ports)
			{
				hydPort.IsSelected = false;
			}
			foreach (dynamic hydConnection in this.Connections)
			{
				hydConnection.IsSelected = false;
			}
			foreach (dynamic hydEnvelope in this.Envelopes)
			{
				hydEnvelope.IsSelected = false;
			}
			foreach (dynamic hydMiscComp in this.hydMiscComps)
			{
				hydMiscComp.IsSelected = false;
			}
		}
		catch (Exception ex)
		{
		}
	}

	~HyDSystem()
	{
	}
}
