/*
 * Tests FormMover through Pad, a control whose mouse events are raised directly, hosted on a
 * borderless form shown at the fixed Start location. The drag theory checks that a right press
 * moves nothing, a left press followed by a move shifts the form by the mouse offset, and a
 * release stops later moves. The position theory compares the form's edges with values that
 * Expected derives from the working area of the form's screen.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using branotia.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

public class FormMoverTests
{
    /// <summary>A control whose mouse events the test raises, as the mouse would.</summary>
    private class Pad : Control
    {
        public void Press(MouseButtons button, int x, int y) { OnMouseDown(new MouseEventArgs(button, 1, x, y, 0)); }
        public void MoveTo(int x, int y) { OnMouseMove(new MouseEventArgs(MouseButtons.None, 0, x, y, 0)); }
        public void Release(MouseButtons button, int x, int y) { OnMouseUp(new MouseEventArgs(button, 1, x, y, 0)); }
    }

    private static readonly Point Start = new Point(38, 42);

    /// <summary>
    /// StartPosition Manual makes the form open at Start. DoEvents runs pending messages before the
    /// test reads the form's location.
    /// </summary>
    private static Form Shown(Control control, bool framed = false)
    {
        Form form = new Form { FormBorderStyle = FormBorderStyle.None, StartPosition = FormStartPosition.Manual, Location = Start, Size = new Size(300, 200) };
        if (framed)
        {
            // Its client area starts below the title bar and the menu; without a window manager,
            // Mono draws only the menu there.
            form.FormBorderStyle = FormBorderStyle.Sizable;
            form.Menu = new MainMenu(new[] { new MenuItem("File") });
        }
        form.Controls.Add(control);
        form.Show();
        Application.DoEvents();
        return form;
    }

    [Theory]
    [InlineData(false)]
    [InlineData(true)]
    public void ALeftDragMovesTheFormByTheMouseOffsetAndARightPressMovesNothing(bool framed)
    {
        Pad pad = new Pad { Bounds = new Rectangle(20, 30, 100, 50) };
        using (Form form = Shown(pad, framed))
        {
            // The mover is attached to the pad, yet the assertions read the location of the form
            // that hosts it.
            new FormMover(pad);
            pad.Press(MouseButtons.Right, 10, 5);
            pad.MoveTo(14, 8);
            Assert.Equal(Start, form.Location);

            // Pressing at (10,5) and moving to (14,8) is an offset of (4,3), so the form goes from
            // (38,42) to (42,45).
            pad.Press(MouseButtons.Left, 10, 5);
            pad.MoveTo(14, 8);
            Assert.Equal(new Point(Start.X + 4, Start.Y + 3), form.Location);
            pad.Release(MouseButtons.Left, 14, 8);
            // After the release, this move must leave the form where the drag ended.
            pad.MoveTo(30, 30);
            Assert.Equal(new Point(Start.X + 4, Start.Y + 3), form.Location);
        }
    }

    /// <summary>For each axis: S the area's start, E its end less the form, C centred, - unchanged.</summary>
    [Theory]
    [InlineData(FormMover.Position.TopLeft, 'S', 'S')]
    [InlineData(FormMover.Position.TopRight, 'E', 'S')]
    [InlineData(FormMover.Position.BottomLeft, 'S', 'E')]
    [InlineData(FormMover.Position.BottomRight, 'E', 'E')]
    [InlineData(FormMover.Position.Top, '-', 'S')]
    [InlineData(FormMover.Position.Left, 'S', '-')]
    [InlineData(FormMover.Position.Right, 'E', '-')]
    [InlineData(FormMover.Position.Bottom, '-', 'E')]
    [InlineData(FormMover.Position.Center, 'C', 'C')]
    [InlineData(FormMover.Position.None, '-', '-')]
    public void EachPositionPlacesTheFormOnItsScreensWorkingArea(FormMover.Position position, char x, char y)
    {
        Pad pad = new Pad();
        using (Form form = Shown(pad))
        {
            Rectangle area = Screen.FromControl(form).WorkingArea;
            new FormMover(pad).setFormPosition(position);
            Assert.Equal(Expected(x, area.Left, area.Width, form.Width, Start.X), form.Left);
            Assert.Equal(Expected(y, area.Top, area.Height, form.Height, Start.Y), form.Top);
        }
    }

    /// <summary>
    /// With an area starting at 0 and 1920 long and a form 300 wide, 'E' gives 0+1920-300=1620 and
    /// 'C' gives 0+1620/2=810. Any other rule returns the unchanged coordinate.
    /// </summary>
    private static int Expected(char rule, int start, int length, int size, int unchanged)
    {
        switch (rule)
        {
            case 'S': return start;
            case 'E': return start + length - size;
            case 'C': return (int)Math.Round(start + (length - size) / 2d);
            default: return unchanged;
        }
    }

    [Fact]
    public void APositionSetWhileTheControlIsOnNoFormMovesNothingAndThrowsNothing()
    {
        // Record.Exception returns null when the call throws nothing. The new Pad has no parent
        // form here.
        Assert.Null(Record.Exception(() => new FormMover(new Pad()).setFormPosition(FormMover.Position.Center)));
    }
}
