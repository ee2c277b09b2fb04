using System;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace EvteRio.Windows.iGridLib
{
    public partial class iGrid : Control, ISupportInitialize
    {
        #region Data Members

        // The editors, made on first use and kept as hidden child controls.
        private TextBox fEditTextBox;
        private ComboBox fEditComboBox;
        private Control fEditor;
        private iGCellNavigator fEditCell = iGCellNavigator.Empty;
        private iGDropDownList fEditDropDownList;

        #endregion Data Members

        #region Methods

        #region Editing

        /// <summary>
        /// Opens the editor of a text cell that is Selectable and not read-only, if RequestEdit lets
        /// it: the column's drop-down list where its style has one, else a text box holding the cell
        /// text (or the typed text). Returns whether an editor opened.
        /// </summary>
        private bool TryBeginEdit(int rowIndex, int colIndex, string text)
        {
            if (fIsEditing || rowIndex < 0 || colIndex < 0 || !IsCellSelectable(rowIndex, colIndex) || IsCellReadOnly(rowIndex, colIndex))
                return false;
            iGCellStyle style = GetEffectiveCellStyle(rowIndex, colIndex);
            if (style.Type == iGCellType.Check || !DoRequestEdit(rowIndex, colIndex))
                return false;

            ScrollRowIntoView(rowIndex);
            iGCell cell = new iGCell(this, rowIndex, colIndex);
            fEditDropDownList = style.DropDownControl;
            if (fEditDropDownList != null)
            {
                if (fEditComboBox == null)
                {
                    fEditComboBox = new ComboBox();
                    fEditComboBox.DropDownStyle = ComboBoxStyle.DropDownList;
                    fEditComboBox.SelectionChangeCommitted += OnDropDownPick;
                    fEditComboBox.KeyDown += OnEditorKeyDown;
                    fEditComboBox.Leave += delegate { CancelEdit(); };
                    Controls.Add(fEditComboBox);
                }
                fEditComboBox.Items.Clear();
                foreach (iGDropDownListItem item in fEditDropDownList.Items)
                {
                    fEditComboBox.Items.Add(Convert.ToString(item.Text));
                    if (Equals(item.Value, cell.Value))
                        fEditComboBox.SelectedIndex = fEditComboBox.Items.Count - 1;
                }
                fEditor = fEditComboBox;
            }
            else
            {
                if (fEditTextBox == null)
                {
                    fEditTextBox = new TextBox();
                    fEditTextBox.BorderStyle = BorderStyle.None;
                    fEditTextBox.KeyDown += OnEditorKeyDown;
                    fEditTextBox.Leave += delegate { CommitEdit(); };
                    Controls.Add(fEditTextBox);
                }
                fEditTextBox.Text = text ?? cell.Text;
                fEditTextBox.SelectionStart = fEditTextBox.Text.Length;
                fEditor = fEditTextBox;
            }

            fEditCell = new iGCellNavigator(rowIndex, colIndex);
            fIsEditing = true;
            Rectangle bounds = GetCellBounds(rowIndex, colIndex);
            fEditor.Font = style.Font ?? Font;
            fEditor.Bounds = new Rectangle(bounds.X + 1, bounds.Y + Math.Max(0, (bounds.Height - fEditor.Height) / 2), bounds.Width - 2, fEditor.Height);
            fEditor.Visible = true;
            fEditor.Focus();
            if (fEditor == fEditComboBox && IsHandleCreated)
                fEditComboBox.DroppedDown = true;
            InvalidateCurrentCellOrRowIfNecessary();
            return true;
        }

        private void OnEditorKeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter && fEditor == fEditTextBox)
                CommitEdit();
            else if (e.KeyCode == Keys.Escape)
                CancelEdit();
            else
                return;
            e.Handled = e.SuppressKeyPress = true;
        }

        /// <summary>
        /// Closes the editor; an open text box stores its text in the cell (a drop-down list stores
        /// only a pick, in OnDropDownPick). Does nothing when no editor is open.
        /// </summary>
        private void CommitEdit()
        {
            if (!fIsEditing)
                return;
            iGCellNavigator cell = fEditCell;
            bool textBox = fEditor == fEditTextBox;
            EndEdit();
            if (textBox)
                SetEditedValue(cell, fEditTextBox.Text);
        }

        private void OnDropDownPick(object sender, EventArgs e)
        {
            iGCellNavigator cell = fEditCell;
            object value = fEditDropDownList.Items.Cast<iGDropDownListItem>().ElementAt(fEditComboBox.SelectedIndex).Value;
            EndEdit();
            SetEditedValue(cell, value);
        }

        /// <summary>
        /// The committed value goes into the cell, then AfterCommitEdit is raised.
        /// </summary>
        private void SetEditedValue(iGCellNavigator cell, object value)
        {
            // A handler of an earlier event may have emptied the grid.
            if (cell.RowIndex >= fRows.Count || cell.ColIndex >= fCols.Count)
                return;
            new iGCell(this, cell.RowIndex, cell.ColIndex).Value = value;
            OnAfterCommitEdit(new iGAfterCommitEditEventArgs(cell.RowIndex, cell.ColIndex));
        }

        private void CancelEdit()
        {
            if (fIsEditing)
                EndEdit();
        }

        /// <summary>
        /// Closes the editor. The flag goes first: hiding the focused editor raises its Leave.
        /// </summary>
        private void EndEdit()
        {
            fIsEditing = false;
            fEditCell = iGCellNavigator.Empty;
            bool hadFocus = fEditor.ContainsFocus;
            fEditor.Visible = false;
            if (hadFocus)
                Focus();
            InvalidateCurrentCellOrRowIfNecessary();
        }

        /// <summary>
        /// Toggles a check cell that is not read-only, if RequestEdit lets it; the value becomes a
        /// Boolean, then AfterCommitEdit is raised.
        /// </summary>
        private bool TryToggleCheck(int rowIndex, int colIndex)
        {
            if (IsCellReadOnly(rowIndex, colIndex) || !DoRequestEdit(rowIndex, colIndex))
                return false;
            SetEditedValue(new iGCellNavigator(rowIndex, colIndex), !IsChecked(fRows[rowIndex].Cells[colIndex].Value));
            return true;
        }

        private bool DoRequestEdit(int rowIndex, int colIndex)
        {
            iGRequestEditEventArgs e = new iGRequestEditEventArgs(rowIndex, colIndex);
            OnRequestEdit(e);
            return e.DoDefault;
        }

        #endregion Editing

        #endregion Methods
    }
}
