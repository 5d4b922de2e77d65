using System;
using System.Windows.Forms;
using AxColorPicker;

// Puts the colour chooser on a form and shows the colour picked.
static class Program
{
    [STAThread]
    static void Main()
    {
        var form = new Form { Text = "Colour picker example" };
        var picker = new AxColorChooser();
        var label = new Label { Top = 40, Width = 240, Text = "Pick a colour" };
        picker.AfterColorSelected += (sender, e) => label.Text = "Picked: " + picker.Color;
        form.Controls.Add(picker);
        form.Controls.Add(label);
        Application.Run(form);
    }
}
