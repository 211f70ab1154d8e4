/*
 * The event source interfaces that the sink helpers in Outlook.cs implement, the _Event
 * interfaces that its providers implement, and the delegates they carry. The GUIDs are the
 * interface identifiers that the providers' Init methods look up.
 */
using System.Runtime.InteropServices;

namespace Outlook
{
	/// <summary>
	/// The Before events take Cancel by ref so an assignment in the handler flows back to whoever
	/// raised the event; the example sets it to true and prints it afterwards.
	/// </summary>
	public delegate void InspectorEvents_10_BeforeSizeEventHandler(ref bool Cancel);
	public delegate void InspectorEvents_10_BeforeMoveEventHandler(ref bool Cancel);
	public delegate void InspectorEvents_10_BeforeMinimizeEventHandler(ref bool Cancel);
	public delegate void InspectorEvents_10_BeforeMaximizeEventHandler(ref bool Cancel);
	/// <summary>
	/// The InspectorEvents_10 and InspectorEvents delegates have matching signatures but are
	/// distinct types, so an existing delegate of one cannot be passed to the other's add method.
	/// </summary>
	public delegate void InspectorEvents_10_CloseEventHandler();
	public delegate void InspectorEvents_10_DeactivateEventHandler();
	public delegate void InspectorEvents_10_ActivateEventHandler();
	public delegate void InspectorEvents_CloseEventHandler();
	public delegate void InspectorEvents_DeactivateEventHandler();
	public delegate void InspectorEvents_ActivateEventHandler();
	public delegate void ResultsEvents_ItemRemoveEventHandler();
	/// <summary>
	/// ItemChange and ItemAdd hand the item over as object; ItemRemove carries no argument.
	/// </summary>
	public delegate void ResultsEvents_ItemChangeEventHandler(object Item);
	public delegate void ResultsEvents_ItemAddEventHandler(object Item);
	public delegate void NameSpaceEvents_OptionsPagesAddEventHandler(PropertyPages Pages, MAPIFolder Folder);

	/// <summary>The property page collection handed to OptionsPagesAdd.</summary>
	public interface PropertyPages
	{
	}

	/// <summary>The folder handed to OptionsPagesAdd.</summary>
	public interface MAPIFolder
	{
	}

	/// <summary>
	/// ConnectionPointContainer keys its points by Type.GUID, which this attribute sets, and
	/// ConnectionPoint.Advise accepts only sinks whose type implements an interface with this GUID.
	/// </summary>
	[Guid("0006302A-0000-0000-C000-000000000046")]
	public interface InspectorEvents_10
	{
		void BeforeSize(ref bool Cancel);
		void BeforeMove(ref bool Cancel);
		void BeforeMinimize(ref bool Cancel);
		void BeforeMaximize(ref bool Cancel);
		void Close();
		void Deactivate();
		void Activate();
	}

	/// <summary>
	/// Holds one add and one remove method per event of InspectorEvents_10, each taking that
	/// event's delegate type.
	/// </summary>
	public interface InspectorEvents_10_Event
	{
		void add_BeforeSize(InspectorEvents_10_BeforeSizeEventHandler handler);
		void remove_BeforeSize(InspectorEvents_10_BeforeSizeEventHandler handler);
		void add_BeforeMove(InspectorEvents_10_BeforeMoveEventHandler handler);
		void remove_BeforeMove(InspectorEvents_10_BeforeMoveEventHandler handler);
		void add_BeforeMinimize(InspectorEvents_10_BeforeMinimizeEventHandler handler);
		void remove_BeforeMinimize(InspectorEvents_10_BeforeMinimizeEventHandler handler);
		void add_BeforeMaximize(InspectorEvents_10_BeforeMaximizeEventHandler handler);
		void remove_BeforeMaximize(InspectorEvents_10_BeforeMaximizeEventHandler handler);
		void add_Close(InspectorEvents_10_CloseEventHandler handler);
		void remove_Close(InspectorEvents_10_CloseEventHandler handler);
		void add_Deactivate(InspectorEvents_10_DeactivateEventHandler handler);
		void remove_Deactivate(InspectorEvents_10_DeactivateEventHandler handler);
		void add_Activate(InspectorEvents_10_ActivateEventHandler handler);
		void remove_Activate(InspectorEvents_10_ActivateEventHandler handler);
	}

	[Guid("2D9C6D57-BD3C-4275-BED2-73F0EDC18CCE")]
	public interface _DInspectorEvents
	{
	}

	public interface _DInspectorEvents_Event
	{
	}

	/// <summary>
	/// Same event names as InspectorEvents_10 but a different GUID, so a container built for both
	/// keeps two separate points and firing on one never reaches sinks advised on the other.
	/// </summary>
	[Guid("0006307D-0000-0000-C000-000000000046")]
	public interface InspectorEvents
	{
		void Close();
		void Deactivate();
		void Activate();
	}

	public interface InspectorEvents_Event
	{
		void add_Close(InspectorEvents_CloseEventHandler handler);
		void remove_Close(InspectorEvents_CloseEventHandler handler);
		void add_Deactivate(InspectorEvents_DeactivateEventHandler handler);
		void remove_Deactivate(InspectorEvents_DeactivateEventHandler handler);
		void add_Activate(InspectorEvents_ActivateEventHandler handler);
		void remove_Activate(InspectorEvents_ActivateEventHandler handler);
	}

	/// <summary>
	/// The three events map one to one onto the add and remove pairs of ResultsEvents_Event and its
	/// three delegates.
	/// </summary>
	[Guid("0006300D-0000-0000-C000-000000000046")]
	public interface ResultsEvents
	{
		void ItemRemove();
		void ItemChange(object Item);
		void ItemAdd(object Item);
	}

	public interface ResultsEvents_Event
	{
		void add_ItemRemove(ResultsEvents_ItemRemoveEventHandler handler);
		void remove_ItemRemove(ResultsEvents_ItemRemoveEventHandler handler);
		void add_ItemChange(ResultsEvents_ItemChangeEventHandler handler);
		void remove_ItemChange(ResultsEvents_ItemChangeEventHandler handler);
		void add_ItemAdd(ResultsEvents_ItemAddEventHandler handler);
		void remove_ItemAdd(ResultsEvents_ItemAddEventHandler handler);
	}

	/// <summary>
	/// Without a Guid attribute, Type.GUID returns an identifier the runtime generates for this
	/// type; the container and Advise both read Type.GUID, so lookups and the sink check still
	/// agree.
	/// </summary>
	public interface NameSpaceEvents
	{
		/// <summary>
		/// The first parameter shares its type's name; the matching delegate calls it Pages.
		/// </summary>
		void OptionsPagesAdd(PropertyPages PropertyPages, MAPIFolder Folder);
	}
}
