using System.Drawing;
using System.Windows.Forms;
using System.ComponentModel;

namespace SmartCounterWeb.Controls.UserControls
{
    partial class ucSimpleCounter
    {
        internal System.Windows.Forms.Label Label2;
        internal System.Windows.Forms.Label swflEnd;
        internal System.Windows.Forms.RadioButton swfrb123;
        internal System.Windows.Forms.ComboBox swfcbFormat;
        internal System.Windows.Forms.Label swflFormatCompteur;
        internal System.Windows.Forms.Label swflPas;
        internal System.Windows.Forms.TextBox swftbValueStart;
        internal System.Windows.Forms.Label swflValueIni;
        internal System.Windows.Forms.RadioButton swfrbCustom;
        internal System.Windows.Forms.RadioButton swfrbAbc;
        internal System.Windows.Forms.Panel swfpHighter;
        internal System.Windows.Forms.TextBox swftbValueEnd;
        internal System.Windows.Forms.TextBox swftbList;
        internal System.Windows.Forms.ToolStripButton swftdbSeparator;
        internal System.Windows.Forms.ToolStripButton swftdbEdit;
        internal System.Windows.Forms.TextBox swftbStep;
        internal System.Windows.Forms.Panel swfpList;
        internal System.Windows.Forms.ToolStrip ToolStrip1;
        internal System.Windows.Forms.ToolStripButton swftdbImport;
        internal System.Windows.Forms.TextBox swftbValue;
        internal System.Windows.Forms.Label Label1;
        internal System.Windows.Forms.Panel Panel1;
        internal System.Windows.Forms.Label swflIncrementValue;
        internal System.Windows.Forms.TextBox swftbNextValue;
        internal System.Windows.Forms.Panel Panel2;
        internal System.Windows.Forms.TableLayoutPanel TableLayoutPanel1;
        internal System.Windows.Forms.Panel swfPanelStandart;
        private BindingSource bindingSource;

        private IContainer components;
        private TableLayoutPanel tableLayoutPanel2;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(ucSimpleCounter));
            this.Label2 = new System.Windows.Forms.Label();
            this.swflEnd = new System.Windows.Forms.Label();
            this.swfrb123 = new System.Windows.Forms.RadioButton();
            this.swfcbFormat = new System.Windows.Forms.ComboBox();
            this.swflFormatCompteur = new System.Windows.Forms.Label();
            this.swflPas = new System.Windows.Forms.Label();
            this.swftbValueStart = new System.Windows.Forms.TextBox();
            this.swflValueIni = new System.Windows.Forms.Label();
            this.swfrbCustom = new System.Windows.Forms.RadioButton();
            this.swfrbAbc = new System.Windows.Forms.RadioButton();
            this.swfpHighter = new System.Windows.Forms.Panel();
            this.swftbValueEnd = new System.Windows.Forms.TextBox();
            this.swftbList = new System.Windows.Forms.TextBox();
            this.swftdbSeparator = new System.Windows.Forms.ToolStripButton();
            this.swftdbEdit = new System.Windows.Forms.ToolStripButton();
            this.swftbStep = new System.Windows.Forms.TextBox();
            this.swfpList = new System.Windows.Forms.Panel();
            this.ToolStrip1 = new System.Windows.Forms.ToolStrip();
            this.swftdbImport = new System.Windows.Forms.ToolStripButton();
            this.swftbValue = new System.Windows.Forms.TextBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.Panel1 = new System.Windows.Forms.Panel();
            this.swflIncrementValue = new System.Windows.Forms.Label();
            this.swftbNextValue = new System.Windows.Forms.TextBox();
            this.Panel2 = new System.Windows.Forms.Panel();
            this.TableLayoutPanel1 = new System.Windows.Forms.TableLayoutPanel();
            this.swfPanelStandart = new System.Windows.Forms.Panel();
            this.tableLayoutPanel2 = new System.Windows.Forms.TableLayoutPanel();
            this.swfpHighter.SuspendLayout();
            this.swfpList.SuspendLayout();
            this.ToolStrip1.SuspendLayout();
            this.Panel1.SuspendLayout();
            this.Panel2.SuspendLayout();
            this.TableLayoutPanel1.SuspendLayout();
            this.swfPanelStandart.SuspendLayout();
            this.tableLayoutPanel2.SuspendLayout();
            this.SuspendLayout();
            // 
            // Label2
            // 
            this.Label2.AutoSize = true;
            this.Label2.Location = new System.Drawing.Point(107, 23);
            this.Label2.Name = "Label2";
            this.Label2.Size = new System.Drawing.Size(471, 13);
            this.Label2.TabIndex = 15;
            this.Label2.Text = "Une valeur de fin est obligatoire pour un sous compteur cumulatif qui n\'est pas en" +
    " première position";
            // 
            // swflEnd
            // 
            this.swflEnd.AutoSize = true;
            this.swflEnd.Location = new System.Drawing.Point(10, 3);
            this.swflEnd.Name = "swflEnd";
            this.swflEnd.Size = new System.Drawing.Size(69, 13);
            this.swflEnd.TabIndex = 14;
            this.swflEnd.Text = "Valeur de fin:";
            // 
            // swfrb123
            // 
            this.swfrb123.AutoSize = true;
            this.swfrb123.Checked = true;
            this.swfrb123.Location = new System.Drawing.Point(132, 15);
            this.swfrb123.Name = "swfrb123";
            this.swfrb123.Size = new System.Drawing.Size(58, 17);
            this.swfrb123.TabIndex = 1;
            this.swfrb123.TabStop = true;
            this.swfrb123.Text = "1,2,3...";
            // 
            // swfcbFormat
            // 
            this.swfcbFormat.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swfcbFormat.Location = new System.Drawing.Point(298, 11);
            this.swfcbFormat.Name = "swfcbFormat";
            this.swfcbFormat.Size = new System.Drawing.Size(611, 21);
            this.swfcbFormat.TabIndex = 2;
            // 
            // swflFormatCompteur
            // 
            this.swflFormatCompteur.AutoSize = true;
            this.swflFormatCompteur.Location = new System.Drawing.Point(13, 17);
            this.swflFormatCompteur.Name = "swflFormatCompteur";
            this.swflFormatCompteur.Size = new System.Drawing.Size(110, 13);
            this.swflFormatCompteur.TabIndex = 10;
            this.swflFormatCompteur.Text = "Format du compteur  :";
            // 
            // swflPas
            // 
            this.swflPas.AutoSize = true;
            this.swflPas.Location = new System.Drawing.Point(13, 174);
            this.swflPas.Name = "swflPas";
            this.swflPas.Size = new System.Drawing.Size(31, 13);
            this.swflPas.TabIndex = 11;
            this.swflPas.Text = "Pas :";
            // 
            // swftbValueStart
            // 
            this.swftbValueStart.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbValueStart.Location = new System.Drawing.Point(113, 197);
            this.swftbValueStart.Name = "swftbValueStart";
            this.swftbValueStart.Size = new System.Drawing.Size(896, 20);
            this.swftbValueStart.TabIndex = 7;
            this.swftbValueStart.Text = "0";
            // 
            // swflValueIni
            // 
            this.swflValueIni.AutoSize = true;
            this.swflValueIni.Location = new System.Drawing.Point(13, 200);
            this.swflValueIni.Name = "swflValueIni";
            this.swflValueIni.Size = new System.Drawing.Size(91, 13);
            this.swflValueIni.TabIndex = 12;
            this.swflValueIni.Text = "Valeur de départ :";
            // 
            // swfrbCustom
            // 
            this.swfrbCustom.AutoSize = true;
            this.swfrbCustom.Location = new System.Drawing.Point(3, 3);
            this.swfrbCustom.Name = "swfrbCustom";
            this.swfrbCustom.Size = new System.Drawing.Size(166, 17);
            this.swfrbCustom.TabIndex = 4;
            this.swfrbCustom.Text = "Edition de la liste personalisée";
            this.swfrbCustom.CheckedChanged += new System.EventHandler(swfrbCustom_CheckedChanged);
            // 
            // swfrbAbc
            // 
            this.swfrbAbc.AutoSize = true;
            this.swfrbAbc.Location = new System.Drawing.Point(132, 38);
            this.swfrbAbc.Name = "swfrbAbc";
            this.swfrbAbc.Size = new System.Drawing.Size(61, 17);
            this.swfrbAbc.TabIndex = 3;
            this.swfrbAbc.Text = "A,B,C...";
            // 
            // swfpHighter
            // 
            this.swfpHighter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swfpHighter.Controls.Add(this.Label2);
            this.swfpHighter.Controls.Add(this.swftbValueEnd);
            this.swfpHighter.Controls.Add(this.swflEnd);
            this.swfpHighter.Location = new System.Drawing.Point(3, 249);
            this.swfpHighter.Name = "swfpHighter";
            this.swfpHighter.Size = new System.Drawing.Size(1009, 45);
            this.swfpHighter.TabIndex = 30;
            // 
            // swftbValueEnd
            // 
            this.swftbValueEnd.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbValueEnd.Location = new System.Drawing.Point(110, 0);
            this.swftbValueEnd.Name = "swftbValueEnd";
            this.swftbValueEnd.Size = new System.Drawing.Size(895, 20);
            this.swftbValueEnd.TabIndex = 9;
            // 
            // swftbList
            // 
            this.swftbList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbList.Location = new System.Drawing.Point(3, 7);
            this.swftbList.Multiline = true;
            this.swftbList.Name = "swftbList";
            this.swftbList.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            this.swftbList.Size = new System.Drawing.Size(661, 88);
            this.swftbList.TabIndex = 5;
            // 
            // swftdbSeparator
            // 
            this.swftdbSeparator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftdbSeparator.Image = ((System.Drawing.Image)(resources.GetObject("swftdbSeparator.Image")));
            this.swftdbSeparator.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftdbSeparator.Name = "swftdbSeparator";
            this.swftdbSeparator.Size = new System.Drawing.Size(22, 20);
            this.swftdbSeparator.Text = "Séparateur";
            this.swftdbSeparator.Click += new System.EventHandler(swftdbSeparator_Click);
            // 
            // swftdbEdit
            // 
            this.swftdbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftdbEdit.Image = ((System.Drawing.Image)(resources.GetObject("swftdbEdit.Image")));
            this.swftdbEdit.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftdbEdit.Name = "swftdbEdit";
            this.swftdbEdit.Size = new System.Drawing.Size(22, 20);
            this.swftdbEdit.Text = "Editer dans une nouvelle fenêtre";
            this.swftdbEdit.Click += new System.EventHandler(swftdbEdit_Click);
            // 
            // swftbStep
            // 
            this.swftbStep.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbStep.Location = new System.Drawing.Point(112, 171);
            this.swftbStep.Name = "swftbStep";
            this.swftbStep.Size = new System.Drawing.Size(896, 20);
            this.swftbStep.TabIndex = 6;
            this.swftbStep.Text = "1";
            // 
            // swfpList
            // 
            this.swfpList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swfpList.Controls.Add(this.ToolStrip1);
            this.swfpList.Controls.Add(this.swftbList);
            this.swfpList.Location = new System.Drawing.Point(175, 3);
            this.swfpList.Name = "swfpList";
            this.swfpList.Size = new System.Drawing.Size(701, 98);
            this.swfpList.TabIndex = 32;
            // 
            // ToolStrip1
            // 
            this.ToolStrip1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.ToolStrip1.Dock = System.Windows.Forms.DockStyle.None;
            this.ToolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.swftdbEdit,
            this.swftdbImport,
            this.swftdbSeparator});
            this.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow;
            this.ToolStrip1.Location = new System.Drawing.Point(675, 7);
            this.ToolStrip1.Name = "ToolStrip1";
            this.ToolStrip1.Size = new System.Drawing.Size(24, 80);
            this.ToolStrip1.TabIndex = 31;
            this.ToolStrip1.Text = "ToolStrip1";
            // 
            // swftdbImport
            // 
            this.swftdbImport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.swftdbImport.Image = ((System.Drawing.Image)(resources.GetObject("swftdbImport.Image")));
            this.swftdbImport.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.swftdbImport.Name = "swftdbImport";
            this.swftdbImport.Size = new System.Drawing.Size(22, 20);
            this.swftdbImport.Text = "Importer depuis un fichier texte";
            this.swftdbImport.Click += new System.EventHandler(swftdbImport_Click);
            // 
            // swftbValue
            // 
            this.swftbValue.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbValue.Location = new System.Drawing.Point(107, 0);
            this.swftbValue.Name = "swftbValue";
            this.swftbValue.Size = new System.Drawing.Size(392, 20);
            this.swftbValue.TabIndex = 8;
            this.swftbValue.Text = "0";
            // 
            // Label1
            // 
            this.Label1.AutoSize = true;
            this.Label1.Location = new System.Drawing.Point(7, 4);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(43, 13);
            this.Label1.TabIndex = 13;
            this.Label1.Text = "Valeur :";
            // 
            // Panel1
            // 
            this.Panel1.Controls.Add(this.swftbValue);
            this.Panel1.Controls.Add(this.Label1);
            this.Panel1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel1.Location = new System.Drawing.Point(3, 3);
            this.Panel1.Name = "Panel1";
            this.Panel1.Size = new System.Drawing.Size(499, 22);
            this.Panel1.TabIndex = 0;
            // 
            // swflIncrementValue
            // 
            this.swflIncrementValue.AutoSize = true;
            this.swflIncrementValue.Location = new System.Drawing.Point(3, 4);
            this.swflIncrementValue.Name = "swflIncrementValue";
            this.swflIncrementValue.Size = new System.Drawing.Size(86, 13);
            this.swflIncrementValue.TabIndex = 13;
            this.swflIncrementValue.Text = "Valeur suivante :";
            // 
            // swftbNextValue
            // 
            this.swftbNextValue.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.swftbNextValue.Location = new System.Drawing.Point(95, 0);
            this.swftbNextValue.Name = "swftbNextValue";
            this.swftbNextValue.ReadOnly = true;
            this.swftbNextValue.Size = new System.Drawing.Size(402, 20);
            this.swftbNextValue.TabIndex = 8;
            this.swftbNextValue.Text = "0";
            // 
            // Panel2
            // 
            this.Panel2.Controls.Add(this.swflIncrementValue);
            this.Panel2.Controls.Add(this.swftbNextValue);
            this.Panel2.Dock = System.Windows.Forms.DockStyle.Fill;
            this.Panel2.Location = new System.Drawing.Point(508, 3);
            this.Panel2.Name = "Panel2";
            this.Panel2.Size = new System.Drawing.Size(500, 22);
            this.Panel2.TabIndex = 1;
            // 
            // TableLayoutPanel1
            // 
            this.TableLayoutPanel1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right));
            this.TableLayoutPanel1.ColumnCount = 2;
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.TableLayoutPanel1.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.TableLayoutPanel1.Controls.Add(this.Panel2, 1, 0);
            this.TableLayoutPanel1.Controls.Add(this.Panel1, 0, 0);
            this.TableLayoutPanel1.Location = new System.Drawing.Point(3, 219);
            this.TableLayoutPanel1.Name = "TableLayoutPanel1";
            this.TableLayoutPanel1.RowCount = 1;
            this.TableLayoutPanel1.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50F));
            this.TableLayoutPanel1.Size = new System.Drawing.Size(1011, 28);
            this.TableLayoutPanel1.TabIndex = 33;
            // 
            // swfPanelStandart
            // 
            this.swfPanelStandart.BackColor = System.Drawing.Color.Transparent;
            this.swfPanelStandart.Controls.Add(this.tableLayoutPanel2);
            this.swfPanelStandart.Controls.Add(this.TableLayoutPanel1);
            this.swfPanelStandart.Controls.Add(this.swftbStep);
            this.swfPanelStandart.Controls.Add(this.swfrb123);
            this.swfPanelStandart.Controls.Add(this.swfcbFormat);
            this.swfPanelStandart.Controls.Add(this.swflFormatCompteur);
            this.swfPanelStandart.Controls.Add(this.swflPas);
            this.swfPanelStandart.Controls.Add(this.swftbValueStart);
            this.swfPanelStandart.Controls.Add(this.swflValueIni);
            this.swfPanelStandart.Controls.Add(this.swfrbAbc);
            this.swfPanelStandart.Controls.Add(this.swfpHighter);
            this.swfPanelStandart.Dock = System.Windows.Forms.DockStyle.Fill;
            this.swfPanelStandart.Location = new System.Drawing.Point(0, 0);
            this.swfPanelStandart.Name = "swfPanelStandart";
            this.swfPanelStandart.Size = new System.Drawing.Size(1017, 297);
            this.swfPanelStandart.TabIndex = 35;
            // 
            // tableLayoutPanel2
            // 
            this.tableLayoutPanel2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tableLayoutPanel2.ColumnCount = 2;
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
            this.tableLayoutPanel2.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Controls.Add(this.swfpList, 1, 0);
            this.tableLayoutPanel2.Controls.Add(this.swfrbCustom, 0, 0);
            this.tableLayoutPanel2.Location = new System.Drawing.Point(129, 61);
            this.tableLayoutPanel2.Name = "tableLayoutPanel2";
            this.tableLayoutPanel2.RowCount = 1;
            this.tableLayoutPanel2.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100F));
            this.tableLayoutPanel2.Size = new System.Drawing.Size(879, 104);
            this.tableLayoutPanel2.TabIndex = 34;
            // 
            // ucSimpleCounter
            // 
            this.Controls.Add(this.swfPanelStandart);
            this.Name = "ucSimpleCounter";
            this.Size = new System.Drawing.Size(1017, 297);
            this.swfpHighter.ResumeLayout(false);
            this.swfpHighter.PerformLayout();
            this.swfpList.ResumeLayout(false);
            this.swfpList.PerformLayout();
            this.ToolStrip1.ResumeLayout(false);
            this.ToolStrip1.PerformLayout();
            this.Panel1.ResumeLayout(false);
            this.Panel1.PerformLayout();
            this.Panel2.ResumeLayout(false);
            this.Panel2.PerformLayout();
            this.TableLayoutPanel1.ResumeLayout(false);
            this.swfPanelStandart.ResumeLayout(false);
            this.swfPanelStandart.PerformLayout();
            this.tableLayoutPanel2.ResumeLayout(false);
            this.tableLayoutPanel2.PerformLayout();
            this.ResumeLayout(false);

        }

    }
}
