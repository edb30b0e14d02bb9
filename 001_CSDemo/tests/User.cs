using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using AxFlexCell;

[assembly: Xunit.CollectionBehavior(DisableTestParallelization = true)]

/// <summary>Acts on a shown form and its grid as a user would.</summary>
static class User
{
    public static T Show<T>(out AxGrid grid) where T : Form, new()
    {
        var form = new T();
        form.Show();
        Application.DoEvents();
        grid = (AxGrid)typeof(T).GetField("axGrid1", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
        return form;
    }

    public static void Type(this AxGrid grid, string keys)
    {
        foreach (char key in keys)
            grid.TypeKey(key);
    }

    public static string Text(this AxGrid grid, int row, int col)
    {
        return grid.Cell(row, col).Text;
    }

    /// <summary>The open editor over the current cell.</summary>
    public static Control Editor(this AxGrid grid)
    {
        return grid.Controls.Cast<Control>().Single(control => !(control is ScrollBar));
    }

    /// <summary>
    /// Runs the action while a timer answers every dialog it opens: fill goes into a file dialog's
    /// name box, then the button named press is clicked. Returns the dialogs' messages, or null
    /// when none opened.
    /// </summary>
    public static string Answer(Action action, string press = "OK", string fill = null)
    {
        var shown = new List<string>();
        var timer = new Timer { Interval = 100 };
        timer.Tick += (sender, e) =>
        {
            var dialog = Application.OpenForms.Cast<Form>().FirstOrDefault(form => form.Modal && form.Visible);
            if (dialog == null)
                return;
            var message = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic);
            shown.Add(message == null ? dialog.Text : (string)message.GetValue(dialog));
            if (fill != null)
                dialog.Controls.OfType<ComboBox>().First(box => box.DropDownStyle != ComboBoxStyle.DropDownList).Text = fill;
            dialog.Controls.OfType<Button>().First(button => button.Text == press).PerformClick();
        };
        timer.Start();
        try
        {
            action();
        }
        finally
        {
            timer.Dispose();
        }
        return shown.Count == 0 ? null : string.Join("\n", shown);
    }
}
