/*
 * Receives the four ColorPicker __ColorChooser callbacks and forwards each one to the owning
 * AxColorChooser, calling its matching Raise method with the control as sender.
 * ShowCustomColorDialog wraps its arguments in an event object so that handlers can change
 * bReturn, then copies that value back to the caller.
 */
namespace AxColorPicker
{
	using System;
	using ColorPicker;
	
	public class __ColorChooser_ShowCustomColorDialogEvent {
	public int hParentWnd;	public bool bReturn;
	public __ColorChooser_ShowCustomColorDialogEvent(int hParentWnd, bool bReturn) {
		this.hParentWnd = hParentWnd; this.bReturn = bReturn;
	}
	}

	//*************************************************************
	// Event Multicaster class for AxColorChooser
	//*************************************************************
	public class AxColorChooserEventMulticaster : ColorPicker.__ColorChooser
	{
		/// <summary>
		/// Control whose Raise methods receive every forwarded callback; it is set once, in the
		/// constructor.
		/// </summary>
		private AxColorChooser parent;
		//*************************************************************
		// Constructor
		//*************************************************************
		public AxColorChooserEventMulticaster(AxColorChooser parent)
		{
			this.parent = parent;
		}
		//*************************************************************
		// Implementation of interface methods
		//*************************************************************
		
		public virtual void ShowCustomColorDialog(int hParentWnd, ref bool bReturn)
		{
			__ColorChooser_ShowCustomColorDialogEvent e = new __ColorChooser_ShowCustomColorDialogEvent(hParentWnd, bReturn);
			parent.RaiseOnShowCustomColorDialog(parent, e);
			// Without this copy-back, a handler's change to e.bReturn would not reach the caller's
			// ref argument.
			bReturn = e.bReturn;
		}
		
		public virtual void BeforeCustomClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnBeforeCustomClick(parent, e);
		}
		
		public virtual void AfterColorSelected()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnAfterColorSelected(parent, e);
		}
		
		public virtual void Click()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnClickEvent(parent, e);
		}
	
	}

	#region "Event delegates"
	/// <summary>
	/// Signature for handlers of the custom color dialog event; they report a result through
	/// e.bReturn.
	/// </summary>
	public delegate void __ColorChooser_ShowCustomColorDialogEventHandler(object sender, __ColorChooser_ShowCustomColorDialogEvent e);
	#endregion
}
