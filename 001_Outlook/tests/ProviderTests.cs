/*
 * Exercises the event providers against ConnectionPointContainer: each test builds a container
 * with points for the source interfaces it needs, subscribes handlers, raises events with Fire and
 * asserts on counters or captured arguments. The tests expect Cancel to flow back by ref,
 * arguments to arrive by identity, each remove to detach one subscription, Dispose to detach all
 * while a later add connects again, and a remove of an unknown handler to change nothing. Fire's
 * return value and the container's Lookups count show how many sinks remain and how often a point
 * was looked up.
 */
using System.Runtime.InteropServices;
using NUnit.Framework;
using Outlook;
using Stubs.Outlook;

namespace Outlook.Tests
{
	public class ProviderTests
	{
		class Pages : PropertyPages { }
		class Folder : MAPIFolder { }

		[Test]
		public void InspectorEvents10_BeforeEventsPassCancelBack()
		{
			var container = new ConnectionPointContainer(typeof(InspectorEvents_10));
			var provider = new InspectorEvents_10_EventProvider(container);
			int moves = 0, deactivations = 0;
			provider.add_BeforeMove((ref bool cancel) => { moves++; cancel = true; });
			provider.add_Deactivate(() => deactivations++);

			bool cancel1 = false;
			// cancel1 is captured and passed by ref, so it becomes true only if the handler's
			// assignment travels back through the sink to this local.
			container.Fire<InspectorEvents_10>(s => s.BeforeMove(ref cancel1));
			container.Fire<InspectorEvents_10>(s => s.Deactivate());

			Assert.That(cancel1, Is.True);
			Assert.That(moves, Is.EqualTo(1), "each helper forwards only the event it was made for");
			Assert.That(deactivations, Is.EqualTo(1));
		}

		[Test]
		public void InspectorEvents_CloseArrives()
		{
			var container = new ConnectionPointContainer(typeof(InspectorEvents));
			var provider = new InspectorEvents_EventProvider(container);
			int closes = 0;
			provider.add_Close(() => closes++);

			container.Fire<InspectorEvents>(s => s.Close());
			// No Activate handler was added, so closes is expected to stay at 1, meaning this
			// event must not reach the Close handler.
			container.Fire<InspectorEvents>(s => s.Activate());

			Assert.That(closes, Is.EqualTo(1));
		}

		[Test]
		public void ResultsEvents_ItemIsPassedThrough()
		{
			var container = new ConnectionPointContainer(typeof(ResultsEvents));
			var provider = new ResultsEvents_EventProvider(container);
			object changed = null;
			provider.add_ItemChange(item => changed = item);
			var mail = new object();

			container.Fire<ResultsEvents>(s => s.ItemChange(mail));

			// Is.SameAs checks reference identity, so the very object fired must arrive, not a
			// copy or an equal one.
			Assert.That(changed, Is.SameAs(mail));
		}

		[Test]
		public void NameSpaceEvents_OptionsPagesAddArrives()
		{
			var container = new ConnectionPointContainer(typeof(NameSpaceEvents));
			var sink = new NameSpaceEvents_SinkHelper();
			object seenPages = null, seenFolder = null;
			sink.m_OptionsPagesAddDelegate = (pages, folder) => { seenPages = pages; seenFolder = folder; };
			UCOMIConnectionPoint point;
			var iid = typeof(NameSpaceEvents).GUID;
			container.FindConnectionPoint(ref iid, out point);
			point.Advise(sink, out sink.m_dwCookie);
			Pages givenPages = new Pages();
			Folder givenFolder = new Folder();

			container.Fire<NameSpaceEvents>(s => s.OptionsPagesAdd(givenPages, givenFolder));

			Assert.That(seenPages, Is.SameAs(givenPages));
			Assert.That(seenFolder, Is.SameAs(givenFolder));
		}

		[Test]
		public void Remove_DetachesOneSubscriptionAtATime_AndReconnectsAfterTheLast()
		{
			var container = new ConnectionPointContainer(typeof(ResultsEvents));
			var provider = new ResultsEvents_EventProvider(container);
			int removes = 0;
			ResultsEvents_ItemRemoveEventHandler handler = () => removes++;
			provider.add_ItemRemove(handler);
			// The same delegate instance is added twice, giving two subscriptions that the removes
			// below take away one at a time.
			provider.add_ItemRemove(handler);

			provider.remove_ItemRemove(handler);
			container.Fire<ResultsEvents>(s => s.ItemRemove());
			Assert.That(removes, Is.EqualTo(1), "a handler added twice stays subscribed once after one remove");

			provider.remove_ItemRemove(handler);
			// A count of 0 means no sink is advised on the ResultsEvents point any longer.
			Assert.That(container.Fire<ResultsEvents>(s => s.ItemRemove()), Is.EqualTo(0));
			Assert.That(removes, Is.EqualTo(1));
			Assert.DoesNotThrow(() => provider.remove_ItemRemove(handler), "a remove after the last one changes nothing");

			provider.add_ItemRemove(handler);
			// The expected 2 is one lookup when first connecting and one on reconnecting; the
			// second add and both removes are expected to add none.
			Assert.That(container.Lookups, Is.EqualTo(2), "the first add after the last remove looks the point up again");
		}

		[Test]
		public void Dispose_DetachesEverySubscription_AndAddConnectsAgain()
		{
			var container = new ConnectionPointContainer(typeof(InspectorEvents_10));
			var provider = new InspectorEvents_10_EventProvider(container);
			int activations = 0;
			provider.add_Activate(() => activations++);
			provider.add_Close(() => activations++);

			provider.Dispose();
			// Fire returns the number of advised sinks whatever the lambda does, so 0 here means
			// Dispose left no sink on the point.
			Assert.That(container.Fire<InspectorEvents_10>(s => { s.Activate(); s.Close(); }), Is.EqualTo(0));
			Assert.That(activations, Is.EqualTo(0));

			provider.add_Activate(() => activations++);
			container.Fire<InspectorEvents_10>(s => s.Activate());
			Assert.That(activations, Is.EqualTo(1));
		}

		[Test]
		public void Remove_OfAnUnknownHandlerChangesNothing()
		{
			var container = new ConnectionPointContainer(typeof(InspectorEvents));
			var provider = new InspectorEvents_EventProvider(container);
			int activations = 0;
			provider.add_Activate(() => activations++);

			// Each lambda here is a new delegate that was never added, so neither remove should
			// match the Activate handler; Close has no handler at all.
			provider.remove_Activate(() => activations += 100);
			provider.remove_Close(() => { });
			container.Fire<InspectorEvents>(s => s.Activate());

			Assert.That(activations, Is.EqualTo(1));
		}
	}
}
