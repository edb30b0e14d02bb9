/*
 * Tests an event provider that links a grid's connection points to .NET events. It uses a fake
 * grid that records each connection-point lookup and keeps advised sinks by cookie. Each test adds
 * or removes handlers through the event interface, then checks the fake grid's lookups and sinks.
 * It also calls methods on those sinks to see which handlers run.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using FlexCell;
using Xunit;

public class EventProviderTests
{
    /// <summary>A grid's connection point container and its one connection point, as the grid keeps them.</summary>
    class Grid : UCOMIConnectionPointContainer, UCOMIConnectionPoint
    {
        /// <summary>
        /// Keyed by the cookie Advise hands out; Fire reads these values and Unadvise removes by
        /// key.
        /// </summary>
        public readonly Dictionary<int, object> Sinks = new Dictionary<int, object>();
        public readonly List<Guid> Lookups = new List<Guid>();
        /// <summary>
        /// Pre-incremented in Advise, so the first cookie is 1 and each later one is one higher.
        /// </summary>
        int next;

        /// <summary>
        /// Logs every requested interface id, so a test can count how often the provider looks up
        /// the connection point.
        /// </summary>
        public void FindConnectionPoint(ref Guid riid, out UCOMIConnectionPoint ppCP) { Lookups.Add(riid); ppCP = this; }
        public void EnumConnectionPoints(out UCOMIEnumConnectionPoints ppEnum) { throw new NotSupportedException(); }
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++next; Sinks.Add(pdwCookie, pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); }
        public void GetConnectionInterface(out Guid pIID) { throw new NotSupportedException(); }
        public void GetConnectionPointContainer(out UCOMIConnectionPointContainer ppCPC) { ppCPC = this; }
        public void EnumConnections(out UCOMIEnumConnections ppEnum) { throw new NotSupportedException(); }

        /// <summary>
        /// Copies the sinks into a new list before casting each to __Grid, so removing a sink while
        /// iterating does not disturb the loop.
        /// </summary>
        public IEnumerable<__Grid> Fire() { return new List<object>(Sinks.Values).ConvertAll(s => (__Grid)s); }
    }

    /// <summary>
    /// The interface id the provider is expected to pass to FindConnectionPoint.
    /// </summary>
    static readonly Guid SourceIid = new Guid("06c63637-9de9-4b17-99c4-6f6c4e998e08");

    [Fact]
    public void AddedHandlerIsAdvisedOnTheSourceInterfaceAndCalledWhenTheGridFires()
    {
        var grid = new Grid();
        __Grid_Event events = new __Grid_EventProvider(grid);
        var changes = new List<string>();
        events.CellChange += (row, col) => changes.Add(row + "," + col);
        events.LeaveCell += (int row, int col, ref int toRow, ref int toCol, ref bool cancel) => cancel = row == 3;

        // Two different events cost one lookup but give two sinks.
        Assert.Equal(new[] { SourceIid }, grid.Lookups);
        Assert.Equal(2, grid.Sinks.Count);
        foreach (var sink in grid.Fire())
            sink.CellChange(3, 3);
        Assert.Equal(new[] { "3,3" }, changes);

        // The handler sets cancel through ref when row is 3, and the value reaches this local.
        bool cancelled = false;
        int newRow = 4, newCol = 3;
        foreach (var sink in grid.Fire())
            sink.LeaveCell(3, 3, ref newRow, ref newCol, ref cancelled);
        Assert.True(cancelled);
    }

    [Fact]
    public void RemovingUnadvisesAndRemovingTheLastDropsTheConnection()
    {
        var grid = new Grid();
        __Grid_Event events = new __Grid_EventProvider(grid);
        int clicks = 0;
        __Grid_ButtonClickEventHandler click = (row, col) => clicks++;
        __Grid_EditRowEventHandler edit = row => { };
        events.ButtonClick += click;
        events.EditRow += edit;

        // Removing one of two handlers unadvises only its sink, so ButtonClick below reaches no
        // handler.
        events.ButtonClick -= click;
        Assert.Single(grid.Sinks);
        foreach (var sink in grid.Fire())
            sink.ButtonClick(1, 5);
        Assert.Equal(0, clicks);

        events.EditRow -= edit;
        Assert.Empty(grid.Sinks);
        events.EditRow -= edit; // once more, with nothing left: changes nothing
        events.ButtonClick += click;
        // After the last handler went, re-adding needs a fresh lookup, making two.
        Assert.Equal(2, grid.Lookups.Count);
        Assert.Single(grid.Sinks);
    }

    [Fact]
    public void DisposeUnadvisesWhatIsLeft()
    {
        var grid = new Grid();
        var provider = new __Grid_EventProvider(grid);
        ((__Grid_Event)provider).MaskError += (row, col) => { };
        ((__Grid_Event)provider).Click += () => { };

        provider.Dispose();
        Assert.Empty(grid.Sinks);
    }
}
