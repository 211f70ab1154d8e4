// Plays the caller of the Outlook part: hands a connection-point container (the stand-in in
// stubs/Outlook) to the real event providers, subscribes, fires events and unsubscribes.
using System;
using System.Runtime.InteropServices;
using Outlook;
using Stubs.Outlook;

class Program
{
	/// <summary>
	/// Empty implementations that exist only to give OptionsPagesAdd argument values.
	/// </summary>
	class Pages : PropertyPages { }
	/// <summary>
	/// ToString returns the folder name, so the OptionsPagesAdd handler's string concatenation
	/// prints Inbox.
	/// </summary>
	class Folder : MAPIFolder { public override string ToString() { return "Inbox"; } }

	static void Main()
	{
		// One container holds a point for each of the two inspector source interfaces, so both
		// providers below can share it and each finds its own point by GUID.
		var inspector = new ConnectionPointContainer(typeof(InspectorEvents_10), typeof(InspectorEvents));
		var inspector10 = new InspectorEvents_10_EventProvider(inspector);
		InspectorEvents_10_BeforeSizeEventHandler veto = (ref bool cancel) => { Console.WriteLine("BeforeSize arrived; cancelling"); cancel = true; };
		InspectorEvents_10_ActivateEventHandler activated = () => Console.WriteLine("Activate arrived");
		inspector10.add_BeforeSize(veto);
		inspector10.add_Activate(activated);
		bool cancelSize = false;
		// The lambda passes the local by ref, so a handler that sets Cancel changes cancelSize,
		// which is printed next.
		inspector.Fire<InspectorEvents_10>(s => s.BeforeSize(ref cancelSize));
		Console.WriteLine("Cancel passed back: " + cancelSize);
		inspector.Fire<InspectorEvents_10>(s => s.Activate());

		var inspectorOld = new InspectorEvents_EventProvider(inspector);
		InspectorEvents_CloseEventHandler closed = () => Console.WriteLine("Close arrived (InspectorEvents)");
		inspectorOld.add_Close(closed);
		inspector.Fire<InspectorEvents>(s => s.Close());

		var results = new ConnectionPointContainer(typeof(ResultsEvents));
		var resultsEvents = new ResultsEvents_EventProvider(results);
		ResultsEvents_ItemAddEventHandler added = item => Console.WriteLine("ItemAdd arrived: " + item);
		resultsEvents.add_ItemAdd(added);
		results.Fire<ResultsEvents>(s => s.ItemAdd("Meeting with Sam"));

		var nameSpace = new ConnectionPointContainer(typeof(NameSpaceEvents));
		var sink = new NameSpaceEvents_SinkHelper();
		// The sink helper is used directly here: its delegate field is set before Advise, and
		// Advise writes the cookie into m_dwCookie, which Unadvise then needs.
		sink.m_OptionsPagesAddDelegate = (pages, folder) => Console.WriteLine("OptionsPagesAdd arrived for " + folder);
		UCOMIConnectionPoint point;
		Guid iid = typeof(NameSpaceEvents).GUID;
		nameSpace.FindConnectionPoint(ref iid, out point);
		point.Advise(sink, out sink.m_dwCookie);
		nameSpace.Fire<NameSpaceEvents>(s => s.OptionsPagesAdd(new Pages(), new Folder()));
		point.Unadvise(sink.m_dwCookie);

		inspector10.remove_BeforeSize(veto);
		inspector10.remove_Activate(activated);
		inspectorOld.remove_Close(closed);
		resultsEvents.remove_ItemAdd(added);
		inspector10.Dispose();
		inspectorOld.Dispose();
		resultsEvents.Dispose();
		// Fire returns the number of sinks still advised on each point, whether or not any handler
		// runs, so the sum counts leftover subscriptions across all four points.
		int reached = inspector.Fire<InspectorEvents_10>(s => s.Activate())
			+ inspector.Fire<InspectorEvents>(s => s.Close())
			+ results.Fire<ResultsEvents>(s => s.ItemAdd("late"))
			+ nameSpace.Fire<NameSpaceEvents>(s => s.OptionsPagesAdd(new Pages(), new Folder()));
		Console.WriteLine("After unsubscribing, sinks reached: " + reached);
	}
}
