namespace ColorPicker
{
    using System;
    using System.Runtime.InteropServices;
    using System.Threading;

    /// <summary>
    /// The coclass interface of ColorChooserClass: the control's dispatch interface together with
    /// its events, under the Guid of _ColorChooser.
    /// </summary>
    [ComImport, Guid("1DA430BD-6C32-4A19-A8FB-E26F0CE7A503"), CoClass(typeof(ColorChooserClass))]
    public interface ColorChooser : _ColorChooser, __ColorChooser_Event
    {
    }

    /// <summary>
    /// Managed view of the __ColorChooser source interface: one event per source method, wired to
    /// the control's connection point by __ColorChooser_EventProvider.
    /// </summary>
    [ComEventInterface(typeof(__ColorChooser), typeof(__ColorChooser_EventProvider)), ComVisible(false), TypeLibType((short) 16)]
    public interface __ColorChooser_Event
    {
        event __ColorChooser_ShowCustomColorDialogEventHandler ShowCustomColorDialog;
        event __ColorChooser_BeforeCustomClickEventHandler BeforeCustomClick;
        event __ColorChooser_AfterColorSelectedEventHandler AfterColorSelected;
        event __ColorChooser_ClickEventHandler Click;
    }

    internal sealed partial class __ColorChooser_EventProvider
    {
        event __ColorChooser_ShowCustomColorDialogEventHandler __ColorChooser_Event.ShowCustomColorDialog
        {
            add { this.add_ShowCustomColorDialog(value); }
            remove { this.remove_ShowCustomColorDialog(value); }
        }

        event __ColorChooser_BeforeCustomClickEventHandler __ColorChooser_Event.BeforeCustomClick
        {
            add { this.add_BeforeCustomClick(value); }
            remove { this.remove_BeforeCustomClick(value); }
        }

        event __ColorChooser_AfterColorSelectedEventHandler __ColorChooser_Event.AfterColorSelected
        {
            add { this.add_AfterColorSelected(value); }
            remove { this.remove_AfterColorSelected(value); }
        }

        event __ColorChooser_ClickEventHandler __ColorChooser_Event.Click
        {
            add { this.add_Click(value); }
            remove { this.remove_Click(value); }
        }

        ~__ColorChooser_EventProvider()
        {
            this.Release();
        }

        /// <summary>
        /// Unadvises every sink still attached and releases the connection point. A COM failure
        /// here is ignored, since the object is going away.
        /// </summary>
        private void Release()
        {
            Monitor.Enter(this);
            try
            {
                if (this.m_ConnectionPoint == null)
                {
                    return;
                }
                foreach (__ColorChooser_SinkHelper helper in this.m_aEventSinkHelpers)
                {
                    this.m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                }
                Marshal.ReleaseComObject(this.m_ConnectionPoint);
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}
