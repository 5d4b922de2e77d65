/*
 * Tests that AxColorChooser passes its control's events to managed handlers and that its members
 * throw before the control exists. Events are raised by calling the methods of an
 * AxColorChooserEventMulticaster built over the wrapper.
 */
using System;
using System.Windows.Forms;
using AxColorPicker;
using Xunit;

public class AxColorChooserTests
{
    [Fact]
    public void ControlEventsReachTheHandlersWithTheWrapperAsSender()
    {
        var picker = new AxColorChooser();
        var events = new AxColorChooserEventMulticaster(picker);
        var seen = "";
        // Each handler appends a word, or "?" if the sender isn't the wrapper, so one string check
        // covers both sender and order.
        picker.ClickEvent += (sender, e) => seen += sender == picker ? "click " : "?";
        picker.AfterColorSelected += (sender, e) => seen += sender == picker ? "selected " : "?";
        picker.BeforeCustomClick += (sender, e) => seen += sender == picker ? "custom " : "?";
        picker.ShowCustomColorDialog += (sender, e) =>
        {
            seen += sender == picker && e.hParentWnd == 42 && !e.bReturn ? "dialog" : "?";
            e.bReturn = true;
        };

        events.Click();
        events.AfterColorSelected();
        events.BeforeCustomClick();
        bool result = false;
        events.ShowCustomColorDialog(42, ref result);

        Assert.Equal("click selected custom dialog", seen);
        Assert.True(result);
    }

    [Fact]
    public void EventsWithoutHandlersDoNothing()
    {
        var events = new AxColorChooserEventMulticaster(new AxColorChooser());
        // Starting at true means that, with no handlers attached, the value should come back
        // unchanged.
        bool result = true;
        events.Click();
        events.ShowCustomColorDialog(1, ref result);
        Assert.True(result);
    }

    [Fact]
    public void MembersThrowBeforeTheControlExists()
    {
        // The picker is never added to a form, so its control is not created.
        var picker = new AxColorChooser();
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => picker.Color);
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => picker.Style = ColorPicker.CPStyle.ccFlat);
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => picker.SelectColorBox(1, 2));
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => picker.get_TooltipDelayTime());
    }
}
