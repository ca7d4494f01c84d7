/*
 * Lists up to ten entries from the user's Recent folder in a borderless, draggable window. On
 * load, file entries are sorted with DateComparer and filtered, then copied into a DataTable. The
 * grid is bound to that table, and each row gets a shell icon in an image column. Clicking a row
 * opens its stored path, and custom cell painting draws a grey gradient behind unselected rows.
 * Mouse handlers on the form check fixed close and minimize hit areas, and otherwise drag the
 * window.
 */
using System;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using System.IO;
using System.Drawing.Drawing2D;
using System.Drawing;

namespace RecentFileList
{
    public partial class frmRecentList : Form
    {
        /// <summary>
        /// Backing table for the grid: FileName is shown, and FilePath is kept hidden for the click
        /// handler.
        /// </summary>
        DataTable dtRecentList = new DataTable("RecentList");

        public frmRecentList()
        {
            InitializeComponent();
        }

        private void frmRecentList_Load(object sender, EventArgs e)
        {
            try
            {
                DataColumn FileName_Column = new DataColumn("FileName", typeof (string));
                dtRecentList.Columns.Add(FileName_Column);

                DataColumn FilePath_Column = new DataColumn("FilePath", typeof(string));
                dtRecentList.Columns.Add(FilePath_Column);

                // Added before DataSource is set, so the image column sits at index 0 and the
                // bound columns follow it (FileName at 1, FilePath at 2).
                DataGridViewImageColumn Img_Column = new DataGridViewImageColumn();
                Img_Column.ImageLayout = DataGridViewImageCellLayout.Zoom;
                Img_Column.HeaderText = "Image";
                Img_Column.Name = "img";                
                dgRecentList.Columns.Add(Img_Column);

                // Holds display names in row order so the icon loop can match each grid row to its
                // name.
                string[] Display_Names = new string[10];
                DirectoryInfo DInfo = new DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.Recent));

                FileInfo[] FInfo = DInfo.GetFiles();
                Array.Sort(FInfo, new DateComparer());

                int idx = 0;
                if (FInfo.Length > 0)
                {
                    for (int i = 0; i < FInfo.Length; i++)
                    {
                        string strName = FInfo[i].Name;
                        // Drops the last four characters of each entry name, so "report.docx.lnk"
                        // becomes "report.docx"; a name shorter than four characters would throw
                        // and be caught below.
                        string strDisplayName = strName.Substring(0, strName.Length - 4);
                        // Skips desktop.ini and any entry whose trimmed name has no dot, such as a
                        // folder shortcut "Photos.lnk" that trims to "Photos".
                        if (strName != "desktop.ini" && strDisplayName.IndexOf(".") != -1)
                        {
                            // Rebuilds the entry's own location inside the Recent folder, so
                            // FilePath points at the entry, not at whatever it refers to.
                            string strPath = Path.GetDirectoryName(FInfo[i].Directory.ToString() + "\\" + strName);

                            string Full_FilePath = string.Empty;
                            // Later matches are still scanned but ignored once ten rows exist,
                            // which keeps Display_Names within bounds.
                            if (idx < 10)
                            {
                                Full_FilePath = strPath + "\\" + strName;
                                Create_RecentFileList(strDisplayName, Full_FilePath);
                                Display_Names.SetValue(strDisplayName, idx);
                                idx = idx + 1;
                            }
                        }
                    }                    
                }
                else
                {
                    MessageBox.Show("No recent file has been found", "Recent Files", MessageBoxButtons.OK, MessageBoxIcon.Asterisk);
                }

                dgRecentList.DataSource = dtRecentList;
                 
                dgRecentList.Columns["FilePath"].Visible = false;
                dgRecentList.Columns["FileName"].SortMode = DataGridViewColumnSortMode.NotSortable;
                dgRecentList.Columns["FilePath"].SortMode = DataGridViewColumnSortMode.NotSortable;
                dgRecentList.Columns["img"].SortMode = DataGridViewColumnSortMode.NotSortable;
                dgRecentList.Columns["FileName"].Width = 400;
                dgRecentList.Columns["img"].Width = 50;

                // RowCount equals the number of rows added above (at most ten), so
                // Display_Names[j] lines up with row j.
                for (int j = 0; j < dgRecentList.RowCount; j++)
                {
                    string strDisplayName = Display_Names[j];
                    if (strDisplayName.IndexOf(".") != -1)
                    {
                        // The icon is looked up from the display name, which still carries the
                        // original extension, and is disposed once the bitmap copy is made.
                        Icon myIcon = FileIconLoader.GetFileIcon(strDisplayName, false);
                        Image myImage = myIcon.ToBitmap();
                        myIcon.Dispose();
                        Img_Column.Image = myImage;
                    }
                    else
                    {
                        Img_Column.Image = Image.FromFile(@"folder.jpg");
                    }
                    dgRecentList.Rows[j].Cells[0].Value = Img_Column.Image;
                }
                dgRecentList.ClearSelection();
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }
        }

        private void Create_RecentFileList(string FileName, string FilePath)
        {
            DataRow dtRow = dtRecentList.NewRow();
            dtRow["FileName"] = FileName;
            dtRow["FilePath"] = FilePath;
            dtRecentList.Rows.Add(dtRow);
        }

        private void dgRecentList_CellContentClick(object sender, DataGridViewCellEventArgs e)
        {
            try
            {
                string sFilePath;
                // Column 2 is the hidden FilePath column; a DBNull there means no path, so nothing
                // is opened.
                object objValue = dgRecentList.Rows[e.RowIndex].Cells[2].Value;
                if (objValue is System.DBNull)
                    return;

                sFilePath = objValue.ToString();
                // Hands the path to the shell, which opens it with its associated program.
                System.Diagnostics.Process.Start(sFilePath);
            }
            catch (Exception ex)
            {
                MessageBox.Show(ex.Message);
            }           
        }

        //Creating background look & feel
        private void dgRecentList_CellPainting(object sender, DataGridViewCellPaintingEventArgs e)
        {
            // Header cells (row -1) and selected rows fall through to default painting, so the
            // designer's selection colours still show.
            if ((e.RowIndex != -1) && ((e.State & DataGridViewElementStates.Selected) == DataGridViewElementStates.None))
            {
                Brush gridBrush = new LinearGradientBrush(e.CellBounds, Color.FromArgb(211, 211, 211), Color.FromArgb(229, 229, 229), LinearGradientMode.Vertical);
                e.Graphics.FillRectangle(gridBrush, e.CellBounds);
                gridBrush.Dispose();
                // Paints only content and border over the gradient; Handled stops the grid from
                // painting the background again.
                e.Paint(e.CellBounds, DataGridViewPaintParts.ContentForeground | DataGridViewPaintParts.Border);
                e.Handled = true;
            }
        }

        private bool _MouseDown;
        private int _MouseX;
        private int _MouseY;
        /// <summary>
        /// Hit areas in client coordinates for the close and minimize marks drawn in the background
        /// image.
        /// </summary>
        private Rectangle rctCloseImage = new Rectangle(475, 10, 10, 10);
        private Rectangle rctMinimizeImage = new Rectangle(448, 16, 15, 3);

        //Mouse Down
        private void frmRecentList_MouseDown(object sender, MouseEventArgs e)
        {
            Point point = new Point(e.X, e.Y);
            if (rctCloseImage.Contains(point))
            {
                this.Close();
            }
            else if (rctMinimizeImage.Contains(point))
            {
                this.WindowState = FormWindowState.Minimized;
            }
            else
            {
                // Stores the press point in client coordinates so MouseMove can shift the window
                // by the offset from it.
                _MouseDown = true;
                _MouseX = e.X;
                _MouseY = e.Y;
            }
        }

        //Mouse Move
        private void frmRecentList_MouseMove(object sender, MouseEventArgs e)
        {
            if (_MouseDown)
            {
                // Pressing at (100,50) and moving to (110,55) moves the form 10 right and 5 down,
                // which keeps the cursor at the same client point.
                Left += e.X - _MouseX;
                Top += e.Y - _MouseY;
            }
        }

        //Mouse Up
        private void frmRecentList_MouseUp(object sender, MouseEventArgs e)
        {
            // Ends the drag; without this, later moves with no button held would still move the
            // window.
            _MouseDown = false;
        }
    }
}
