/*
 * Keeps a registry of native-object wrappers keyed by their handle, recording for each the time,
 * the object and a stack-trace string, so that leftover objects can be listed and reported. Track
 * and Untrack add and remove entries under a lock on the map and raise the matching events, while
 * GetAliveTrackers and GetReport read a filtered snapshot. The map is one shared dictionary or,
 * when RuntimeFlags.evk is set, a separate one per thread, so in that mode an object is visible
 * only to lookups on the thread that tracked it. Event subscriptions use lock-free
 * compare-and-swap loops.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Text;

internal static class ReferenceTracker
{
    /// <summary>
    /// Created lazily by GetTrackerMap with IntPtrComparer.kua as the key comparer; each handle can
    /// map to several entries.
    /// </summary>
    private static Dictionary<IntPtr, List<TrackedReference>> trackers;
    /// <summary>
    /// Used when RuntimeFlags.evk is set; because the field is ThreadStatic, each thread starts
    /// with null and builds its own map.
    /// </summary>
    [ThreadStatic] private static Dictionary<IntPtr, List<TrackedReference>> threadTrackers;

    private static EventHandler<ObjectEventArgs> objectTracked;

    private static EventHandler<ObjectEventArgs> objectUntracked;

    /// <summary>
    /// Called once per Track call; replace it to change what is stored, or set it to null to store
    /// an empty string instead.
    /// </summary>
    public static Func<string> StackTraceProvider = GetStackTrace;

    /// <summary>
    /// Adds a handler without a lock: the combined delegate is published only if the field still
    /// holds the value it was built from, and otherwise the loop retries with the newer value, so
    /// concurrent subscriptions are not lost.
    /// </summary>
    public static void AddObjectTracked(EventHandler<ObjectEventArgs> evt)
    {
        EventHandler<ObjectEventArgs> eventHandler = objectTracked;
        EventHandler<ObjectEventArgs> eventHandler2;
        do
        {
            eventHandler2 = eventHandler;
            var obj = (EventHandler<ObjectEventArgs>)Delegate.Combine(eventHandler2, evt);
            eventHandler = System.Threading.Interlocked.CompareExchange(ref objectTracked, obj, eventHandler2);
        } while (eventHandler != eventHandler2);
    }

    /// <summary>
    /// Uses the same retry loop with Delegate.Remove; removing a handler that is not subscribed
    /// leaves the list unchanged.
    /// </summary>
    public static void RemoveObjectTracked(EventHandler<ObjectEventArgs> evt)
    {
        var eventHandler = objectTracked;
        EventHandler<ObjectEventArgs> eventHandler2;
        do
        {
            eventHandler2 = eventHandler;
            var obj = (EventHandler<ObjectEventArgs>)Delegate.Remove(eventHandler2, evt);
            eventHandler = System.Threading.Interlocked.CompareExchange(ref objectTracked, obj, eventHandler2);
        } while (eventHandler != eventHandler2);
    }

    /// <summary>
    /// Works like AddObjectTracked, but for the untracked event.
    /// </summary>
    public static void AddObjectUntracked(EventHandler<ObjectEventArgs> evt)
    {
        EventHandler<ObjectEventArgs> eventHandler = objectUntracked;
        EventHandler<ObjectEventArgs> eventHandler2;
        do
        {
            eventHandler2 = eventHandler;
            var obj = (EventHandler<ObjectEventArgs>)Delegate.Combine(eventHandler2, evt);
            eventHandler = System.Threading.Interlocked.CompareExchange(ref objectUntracked, obj, eventHandler2);
        } while (eventHandler != eventHandler2);
    }

    /// <summary>
    /// Works like RemoveObjectTracked, but for the untracked event.
    /// </summary>
    public static void RemoveObjectUntracked(EventHandler<ObjectEventArgs> evt)
    {
        var eventHandler = objectUntracked;
        EventHandler<ObjectEventArgs> eventHandler2;
        do
        {
            eventHandler2 = eventHandler;
            var obj = (EventHandler<ObjectEventArgs>)Delegate.Remove(eventHandler2, evt);
            eventHandler = System.Threading.Interlocked.CompareExchange(ref objectUntracked, obj, eventHandler2);
        } while (eventHandler != eventHandler2);
    }

    /// <summary>
    /// Picks the map from RuntimeFlags.evk on every call and creates it on first use; callers lock
    /// on the returned instance, so the lock belongs to that map.
    /// </summary>
    private static Dictionary<IntPtr, List<TrackedReference>> GetTrackerMap()
    {
        Dictionary<IntPtr, List<TrackedReference>> result;
        if (RuntimeFlags.evk)
        {
            if (threadTrackers == null)
            {
                threadTrackers = new Dictionary<IntPtr, List<TrackedReference>>(IntPtrComparer.kua);
            }

            result = threadTrackers;
        }
        else
        {
            if (trackers == null)
            {
                trackers = new Dictionary<IntPtr, List<TrackedReference>>(IntPtrComparer.kua);
            }

            result = trackers;
        }

        return result;
    }

    /// <summary>
    /// Throws and immediately catches a private exception type and returns its StackTrace text;
    /// because only that type is caught, no other exception can be swallowed here.
    /// </summary>
    public static string GetStackTrace()
    {
        try
        {
            throw new StackCaptureException();
        }
        catch (StackCaptureException e)
        {
            return e.StackTrace;
        }
    }

    /// <summary>
    /// Ignores null objects and objects whose nvg() is zero. A handle seen again gets another entry
    /// in its list rather than replacing the first, and the tracked event fires while the lock is
    /// still held.
    /// </summary>
    public static void Track(NativeObject contextObject)
    {
        if ((contextObject == null) || (contextObject.nvg() == IntPtr.Zero))
            return;

        lock (GetTrackerMap())
        {
            if (!GetTrackerMap().TryGetValue(contextObject.nvg(), out var content))
            {
                content = new List<TrackedReference>();
                GetTrackerMap().Add(contextObject.nvg(), content);
            }

            content.Add(new TrackedReference(DateTime.Now, contextObject, StackTraceProvider != null ? StackTraceProvider() : string.Empty));

            RaiseObjectTracked(contextObject);
        }
    }

    /// <summary>
    /// Returns a copy of the list so callers can iterate it after the lock is released; an unknown
    /// handle gives an empty list.
    /// </summary>
    public static List<TrackedReference> GetTrackers(IntPtr context)
    {
        lock (GetTrackerMap())
        {
            if (GetTrackerMap().TryGetValue(context, out var traceWrapperCollection))
            {
                return new List<TrackedReference>(traceWrapperCollection);
            }
        }

        return new List<TrackedReference>();
    }

    /// <summary>
    /// Matches by reference against inj().Target, so another wrapper with the same handle is not
    /// returned; gives null when nothing matches.
    /// </summary>
    public static TrackedReference FindTracker(NativeObject contextObject)
    {
        lock (GetTrackerMap())
        {
            if (GetTrackerMap().TryGetValue(contextObject.nvg(), out var traceWrapperCollection))
            {
                foreach (var trackedReference in traceWrapperCollection)
                {
                    if (trackedReference.inj().Target == (object)contextObject)
                    {
                        return trackedReference;
                    }
                }
            }
        }

        return null;
    }

    /// <summary>
    /// Applies the same null and zero-handle guard as Track.
    /// </summary>
    public static void Untrack(NativeObject contextObject)
    {
        if ((contextObject == null) || (contextObject.nvg() == IntPtr.Zero))
            return;

        lock (GetTrackerMap())
        {
            if (GetTrackerMap().TryGetValue(contextObject.nvg(), out var traceWrapperCollection))
            {
                // Walks backwards so that RemoveAt never shifts an entry not yet visited; besides
                // this object's entry, entries whose inl() is false are dropped along the way.
                for (int i = traceWrapperCollection.Count - 1; i >= 0; i--)
                {
                    var e = traceWrapperCollection[i];
                    if (e.inj().Target == (object)contextObject)
                    {
                        traceWrapperCollection.RemoveAt(i);
                    }
                    else if (!e.inl())
                    {
                        // Object was already disposed.
                        traceWrapperCollection.RemoveAt(i);
                    }
                }

                // The handle key disappears once its last entry is gone, so GetTrackers returns an
                // empty list for it afterwards.
                if (traceWrapperCollection.Count == 0)
                {
                    GetTrackerMap().Remove(contextObject.nvg());
                }

                // Fires only when the handle had a list; untracking an object that was never
                // tracked raises nothing.
                RaiseObjectUntracked(contextObject);
            }
        }
    }

    /// <summary>
    /// Collects the entries whose inl() is true into a new list, so the caller works on a snapshot
    /// outside the lock.
    /// </summary>
    public static List<TrackedReference> GetAliveTrackers()
    {
        var trackedReferenceList = new List<TrackedReference>();
        lock (GetTrackerMap())
        {
            foreach (var traceWrapperCollection in GetTrackerMap().Values)
            {
                foreach (var trackedReference in traceWrapperCollection)
                {
                    if (trackedReference.inl())
                    {
                        trackedReferenceList.Add(trackedReference);
                    }
                }
            }
        }

        return trackedReferenceList;
    }

    /// <summary>
    /// Lists every alive entry with a running index, then adds a summary keyed by type name, sorted
    /// with the default string comparison.
    /// </summary>
    public static string GetReport()
    {
        var stringBuilder = new StringBuilder();
        var dictionary = new Dictionary<string, int>();
        var index = 0;
        string str;
        foreach (var trackedReference in GetAliveTrackers())
        {
            str = trackedReference.ToString();
            if (!string.IsNullOrEmpty(str))
            {
                stringBuilder.AppendFormat(ResourceText.eaj(1921717000), index, str);
                var target = trackedReference.inj().Target;
                if (target != null)
                {
                    var key = target.GetType().Name;
                    if (!dictionary.TryGetValue(key, out var num))
                    {
                        dictionary[key] = 0;
                    }
                    else
                    {
                        dictionary[key] = num + 1;
                    }
                }
            }

            // The index grows for every alive entry, including those whose string is empty, so the
            // printed indexes can have gaps.
            ++index;
        }

        var stringList = new List<string>(dictionary.Keys);
        stringList.Sort();
        stringBuilder.AppendLine();
        stringBuilder.AppendLine(ResourceText.eaj(1921716471));
        foreach (var s in stringList)
        {
            stringBuilder.AppendFormat(ResourceText.eaj(1921716449), s, dictionary[s]);
            stringBuilder.AppendLine();
        }

        return stringBuilder.ToString();
    }

    /// <summary>
    /// The field is copied to a local so that an unsubscribe between the null check and the call
    /// cannot leave it null; the sender is null because the class is static.
    /// </summary>
    private static void RaiseObjectTracked(NativeObject obj)
    {
        var eventHandler = objectTracked;
        eventHandler?.Invoke(null, new ObjectEventArgs(obj));
    }

    private static void RaiseObjectUntracked(NativeObject obj)
    {
        var eventHandler = objectUntracked;
        eventHandler?.Invoke(null, new ObjectEventArgs(obj));
    }

    /// <summary>
    /// Private, so the catch in GetStackTrace matches only the exception it throws itself.
    /// </summary>
    private sealed class StackCaptureException : Exception
    {
        public StackCaptureException()
        {
        }
    }
}
