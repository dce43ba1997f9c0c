/*
 * Lets the user drag the form that hosts a chosen control by pressing the left mouse button on
 * that control and moving the mouse, and can snap that form to an edge, a corner or the center of
 * its screen's working area. A mouse-down records the press point and sets a flag. Each mouse-move
 * while the flag is set shifts the form, and mouse-up clears the flag. The form is looked up from
 * the control on each use rather than stored, and the mouse handlers are attached only to the
 * control that is currently assigned.
 */
using System;

using System.Drawing;
using System.Windows.Forms;

using System.ComponentModel;

namespace branotia.Windows.Forms
{
    [ToolboxItemFilter("branotia.Windows.Forms")]
    [ToolboxBitmap(typeof(branotia.Windows.Forms.FormMover), "formMover.bmp")]
    public sealed class FormMover : Component
    {

        /// <summary>
        /// None and Center aside, each value names the screen edges the form is pushed against.
        /// </summary>
        public enum Position
        {
            None = 0,
            TopLeft = 1,
            TopRight = 2,
            BottomLeft = 3,
            BottomRight = 4,
            Top = 5,
            Left = 6,
            Right = 7,
            Bottom = 8,
            Center = 9
        }

        #region objets internes

        /// <summary>
        /// Le controle sensible
        /// </summary>
        private Control _Control;
        #endregion

        #region Variables internes
        /// <summary>
        /// Position de la souris a l'enfoncement
        /// </summary>
        private int iXDeb;

        /// <summary>
        /// Position de la souris a l'enfoncement
        /// </summary>
        private int iYDeb;

        /// <summary>
        /// True from a left-button press until any button is released. Mouse moves shift the form
        /// only while it is true.
        /// </summary>
        private bool bMove;

        /// <summary>
        /// Keeps the last position that was asked for. A drag resets it to None.
        /// </summary>
        private Position _FormPosition;
        #endregion

        #region Constructeurs
        public FormMover()
        {
            bMove = false;
            _FormPosition = Position.None;
        }

        /// <summary>
        /// Attaches the mouse handlers to the given control as soon as the object is built.
        /// </summary>
        public FormMover(Control Control)
        {
            bMove = false;
            _FormPosition = Position.None;

            this.setControlForm(Control);
        }
        #endregion

        #region methodes

        /// <summary>
        /// Only the axes a value names are changed. Left sets just the X coordinate, Top sets just
        /// the Y coordinate, and None falls through the switch, leaving the form where it is.
        /// </summary>
        public void setFormPosition(Position value)
        {
            _FormPosition = value;

            // When the control sits on no form, the value is still stored but nothing moves.
            if (_fMain == null) return;

            // WorkingArea leaves out taskbars and docked bars, so snapped edges stay clear of
            // them.
            Rectangle ecran = Screen.FromControl(_fMain).WorkingArea;

            switch (value)
            {
                case Position.Left:
                    _fMain.Left = ecran.Left;
                    break;
                case Position.Right:
                    _fMain.Left = ecran.Right - _fMain.Width;
                    break;
                case Position.Bottom:
                    _fMain.Top = ecran.Bottom - _fMain.Height;
                    break;
                case Position.Top:
                    _fMain.Top = ecran.Top;
                    break;
                case Position.BottomLeft:
                    _fMain.Top = ecran.Bottom - _fMain.Height;
                    _fMain.Left = ecran.Left;
                    break;
                case Position.BottomRight:
                    _fMain.Top = ecran.Bottom - _fMain.Height;
                    _fMain.Left = ecran.Right - _fMain.Width;
                    break;
                case Position.TopLeft:
                    _fMain.Top = ecran.Top;
                    _fMain.Left = ecran.Left;
                    break;
                case Position.TopRight:
                    _fMain.Top = ecran.Top;
                    _fMain.Left = ecran.Right - _fMain.Width;
                    break;
                case Position.Center:
                    // Example: with a working area at left 0, width 1920, and a form 801 wide,
                    // (1920-801)/2 = 559.5. Math.Round rounds that half to even, giving 560.
                    _fMain.Left = (int)Math.Round(ecran.Left + ((ecran.Width - _fMain.Width) / 2d));
                    _fMain.Top = (int)Math.Round(ecran.Top + ((ecran.Height - _fMain.Height) / 2d));
                    break;
            }
        }

        /// <summary>
        /// The control must not be null, because subscribing to its events dereferences it. The
        /// control given before, if any, stops dragging the form.
        /// </summary>
        private void setControlForm(Control Controle)
        {
            if (this._Control != null)
            {
                this._Control.MouseMove -= Control_MouseMove;
                this._Control.MouseUp -= Control_MouseUp;
                this._Control.MouseDown -= Control_MouseDown;
            }
            this._Control = Controle;
            this._Control.MouseMove += Control_MouseMove;
            this._Control.MouseUp += Control_MouseUp;
            this._Control.MouseDown += Control_MouseDown;
        }

        /// <summary>
        /// Setting this moves the mouse handlers from the old control to the new one.
        /// </summary>
        public Control Control
        {
            get { return this._Control; }
            set
            {
                this.setControlForm(value);
            }
        }
        #endregion

        #region proprietes

        /// <summary>
        /// The form is found again on every access, so a control moved onto another form drags that
        /// form.
        /// </summary>
        private Form _fMain
        {
            get { return _Control.FindForm(); }
        }
        #endregion

        #region evenements

        private void Control_MouseMove(object sender, MouseEventArgs e)
        {
            if (bMove)
            {
                // The offset between the current point and the press point, both in the control's
                // coordinates, is how far the mouse moved, and the form moves by that much. A press
                // at (10,5) and a move to (14,5) give (4,0).
                _fMain.Location = new Point(_fMain.Left + e.X - iXDeb, _fMain.Top + e.Y - iYDeb);
                // After a drag, the form no longer sits at the stored position.
                _FormPosition = Position.None;
            }
        }

        private void Control_MouseUp(object sender, MouseEventArgs e)
        {
            // Releasing any button ends the drag.
            bMove = false;
        }

        private void Control_MouseDown(object sender, MouseEventArgs e)
        {
            // Only the left button starts a drag. The press point is in the control's coordinates,
            // the same space as e.X and e.Y in the move handler.
            if (e.Button == System.Windows.Forms.MouseButtons.Left)
            {
                bMove = true;
                iXDeb = e.X;
                iYDeb = e.Y;
            }
        }
        #endregion



    }
}
