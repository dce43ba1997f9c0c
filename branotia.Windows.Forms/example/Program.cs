using System;
using System.Drawing;
using System.Windows.Forms;
using branotia.Windows.Forms;

/// <summary>
/// FormMover's example: a borderless form that the left button drags, placed by setFormPosition
/// at the position named on the command line (Center when none), e.g. FormMoverExample.exe TopRight.
/// </summary>
static class Program
{
    [STAThread]
    static void Main(string[] args)
    {
        FormMover.Position position = args.Length > 0
            ? (FormMover.Position)Enum.Parse(typeof(FormMover.Position), args[0], true)
            : FormMover.Position.Center;
        Form form = new Form { FormBorderStyle = FormBorderStyle.None, Size = new Size(320, 200), BackColor = Color.SteelBlue };
        FormMover mover = new FormMover(form);
        form.Load += (sender, e) => mover.setFormPosition(position);
        Application.Run(form);
    }
}
