using System;
using System.Data;
using System.Data.OleDb;
using System.Windows.Forms;
using Microsoft.VisualBasic.CompilerServices;

namespace Import_Time
{
    [global::Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public class frmtermenal : DevExpress.XtraEditors.XtraForm
    {
        [global::System.Diagnostics.DebuggerNonUserCode()]
        public frmtermenal()
        {
            Load += XtraForm1_Load;
            lock (__ENCList) {
                __ENCList.Add(new WeakReference(this));
            }

            InitializeComponent();
        }

        [global::System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null) components.Dispose();

            base.Dispose(disposing);
        }

        private global::System.ComponentModel.IContainer components;

        [global::System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.GroupControl1 = new global::DevExpress.XtraEditors.GroupControl();
            this.txtname = new global::DevExpress.XtraEditors.TextEdit();
            this.LabelControl5 = new global::DevExpress.XtraEditors.LabelControl();
            this.txtNo = new global::DevExpress.XtraEditors.TextEdit();
            this.LabelControl4 = new global::DevExpress.XtraEditors.LabelControl();
            this.PanelControl1 = new global::DevExpress.XtraEditors.PanelControl();
            this.ComboCom = new global::DevExpress.XtraEditors.ComboBoxEdit();
            this.LabelControl3 = new global::DevExpress.XtraEditors.LabelControl();
            this.Rdo1 = new global::DevExpress.XtraEditors.RadioGroup();
            this.LabelControl2 = new global::DevExpress.XtraEditors.LabelControl();
            this.txtIP = new global::DevExpress.XtraEditors.TextEdit();
            this.txtID = new global::DevExpress.XtraEditors.TextEdit();
            this.LabelControl1 = new global::DevExpress.XtraEditors.LabelControl();
            this.SimpleButton1 = new global::DevExpress.XtraEditors.SimpleButton();
            this.SimpleButton2 = new global::DevExpress.XtraEditors.SimpleButton();
            ((global::System.ComponentModel.ISupportInitialize)this.GroupControl1).BeginInit();
            this.GroupControl1.SuspendLayout();
            ((global::System.ComponentModel.ISupportInitialize)this.txtname.Properties).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtNo.Properties).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)this.PanelControl1).BeginInit();
            this.PanelControl1.SuspendLayout();
            ((global::System.ComponentModel.ISupportInitialize)this.ComboCom.Properties).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)this.Rdo1.Properties).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtIP.Properties).BeginInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtID.Properties).BeginInit();
            this.SuspendLayout();
            // 
            // GroupControl1
            // 
            this.GroupControl1.Appearance.ForeColor = global::System.Drawing.Color.Blue;
            this.GroupControl1.Appearance.Options.UseForeColor = true;
            this.GroupControl1.AppearanceCaption.Font = new global::System.Drawing.Font("Tahoma", 8.25F, global::System.Drawing.FontStyle.Bold, global::System.Drawing.GraphicsUnit.Point, Convert.ToByte(0));
            this.GroupControl1.AppearanceCaption.ForeColor = global::System.Drawing.Color.Blue;
            this.GroupControl1.AppearanceCaption.Options.UseFont = true;
            this.GroupControl1.AppearanceCaption.Options.UseForeColor = true;
            this.GroupControl1.Controls.Add(this.txtname);
            this.GroupControl1.Controls.Add(this.LabelControl5);
            this.GroupControl1.Controls.Add(this.txtNo);
            this.GroupControl1.Controls.Add(this.LabelControl4);
            this.GroupControl1.Controls.Add(this.PanelControl1);
            this.GroupControl1.Controls.Add(this.txtID);
            this.GroupControl1.Controls.Add(this.LabelControl1);
            this.GroupControl1.Location = new global::System.Drawing.Point(12, 7);
            this.GroupControl1.Name = "GroupControl1";
            this.GroupControl1.Size = new global::System.Drawing.Size(437, 113);
            this.GroupControl1.TabIndex = 0;
            this.GroupControl1.Text = "Terminal info";
            // 
            // txtname
            // 
            this.txtname.Location = new global::System.Drawing.Point(62, 78);
            this.txtname.Name = "txtname";
            this.txtname.Size = new global::System.Drawing.Size(125, 20);
            this.txtname.TabIndex = 12;
            // 
            // LabelControl5
            // 
            this.LabelControl5.AutoSizeMode = global::DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
            this.LabelControl5.Location = new global::System.Drawing.Point(8, 81);
            this.LabelControl5.Name = "LabelControl5";
            this.LabelControl5.Size = new global::System.Drawing.Size(48, 13);
            this.LabelControl5.TabIndex = 11;
            this.LabelControl5.Text = "Unit name";
            // 
            // txtNo
            // 
            this.txtNo.Location = new global::System.Drawing.Point(62, 26);
            this.txtNo.Name = "txtNo";
            this.txtNo.Properties.Mask.EditMask = "d";
            this.txtNo.Properties.Mask.MaskType = global::DevExpress.XtraEditors.Mask.MaskType.Numeric;
            this.txtNo.Size = new global::System.Drawing.Size(125, 20);
            this.txtNo.TabIndex = 10;
            // 
            // LabelControl4
            // 
            this.LabelControl4.AutoSizeMode = global::DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
            this.LabelControl4.Location = new global::System.Drawing.Point(39, 29);
            this.LabelControl4.Name = "LabelControl4";
            this.LabelControl4.Size = new global::System.Drawing.Size(17, 13);
            this.LabelControl4.TabIndex = 9;
            this.LabelControl4.Text = "No.";
            // 
            // PanelControl1
            // 
            this.PanelControl1.Controls.Add(this.ComboCom);
            this.PanelControl1.Controls.Add(this.LabelControl3);
            this.PanelControl1.Controls.Add(this.Rdo1);
            this.PanelControl1.Controls.Add(this.LabelControl2);
            this.PanelControl1.Controls.Add(this.txtIP);
            this.PanelControl1.Location = new global::System.Drawing.Point(193, 23);
            this.PanelControl1.Name = "PanelControl1";
            this.PanelControl1.Size = new global::System.Drawing.Size(232, 75);
            this.PanelControl1.TabIndex = 8;
            // 
            // ComboCom
            // 
            this.ComboCom.Location = new global::System.Drawing.Point(119, 10);
            this.ComboCom.Name = "ComboCom";
            this.ComboCom.Properties.Buttons.AddRange(new global::DevExpress.XtraEditors.Controls.EditorButton[] { new global::DevExpress.XtraEditors.Controls.EditorButton(global::DevExpress.XtraEditors.Controls.ButtonPredefines.Combo) });
            this.ComboCom.Size = new global::System.Drawing.Size(102, 20);
            this.ComboCom.TabIndex = 6;
            // 
            // LabelControl3
            // 
            this.LabelControl3.AutoSizeMode = global::DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
            this.LabelControl3.Location = new global::System.Drawing.Point(62, 13);
            this.LabelControl3.Name = "LabelControl3";
            this.LabelControl3.Size = new global::System.Drawing.Size(51, 13);
            this.LabelControl3.TabIndex = 7;
            this.LabelControl3.Text = "Com Port :";
            // 
            // Rdo1
            // 
            this.Rdo1.Location = new global::System.Drawing.Point(5, 0);
            this.Rdo1.Name = "Rdo1";
            this.Rdo1.Properties.Appearance.BackColor = global::System.Drawing.Color.Transparent;
            this.Rdo1.Properties.Appearance.Options.UseBackColor = true;
            this.Rdo1.Properties.BorderStyle = global::DevExpress.XtraEditors.Controls.BorderStyles.NoBorder;
            this.Rdo1.Properties.GlyphAlignment = global::DevExpress.Utils.HorzAlignment.Default;
            this.Rdo1.Properties.Items.AddRange(new global::DevExpress.XtraEditors.Controls.RadioGroupItem[] { new global::DevExpress.XtraEditors.Controls.RadioGroupItem(null, "Com"), new global::DevExpress.XtraEditors.Controls.RadioGroupItem(null, "Net") });
            this.Rdo1.Size = new global::System.Drawing.Size(54, 75);
            this.Rdo1.TabIndex = 2;
            // 
            // LabelControl2
            // 
            this.LabelControl2.AutoSizeMode = global::DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
            this.LabelControl2.Location = new global::System.Drawing.Point(62, 48);
            this.LabelControl2.Name = "LabelControl2";
            this.LabelControl2.Size = new global::System.Drawing.Size(53, 13);
            this.LabelControl2.TabIndex = 3;
            this.LabelControl2.Text = "IP Adress :";
            // 
            // txtIP
            // 
            this.txtIP.Location = new global::System.Drawing.Point(119, 44);
            this.txtIP.Name = "txtIP";
            this.txtIP.Properties.Mask.AutoComplete = global::DevExpress.XtraEditors.Mask.AutoCompleteType.Strong;
            this.txtIP.Properties.Mask.UseMaskAsDisplayFormat = true;
            this.txtIP.Size = new global::System.Drawing.Size(102, 20);
            this.txtIP.TabIndex = 4;
            // 
            // txtID
            // 
            this.txtID.Location = new global::System.Drawing.Point(62, 52);
            this.txtID.Name = "txtID";
            this.txtID.Properties.Mask.EditMask = "d";
            this.txtID.Properties.Mask.MaskType = global::DevExpress.XtraEditors.Mask.MaskType.Numeric;
            this.txtID.Size = new global::System.Drawing.Size(125, 20);
            this.txtID.TabIndex = 1;
            // 
            // LabelControl1
            // 
            this.LabelControl1.AutoSizeMode = global::DevExpress.XtraEditors.LabelAutoSizeMode.Vertical;
            this.LabelControl1.Location = new global::System.Drawing.Point(17, 55);
            this.LabelControl1.Name = "LabelControl1";
            this.LabelControl1.Size = new global::System.Drawing.Size(39, 13);
            this.LabelControl1.TabIndex = 0;
            this.LabelControl1.Text = "Unit S/N";
            // 
            // SimpleButton1
            // 
            this.SimpleButton1.Location = new global::System.Drawing.Point(290, 126);
            this.SimpleButton1.Name = "SimpleButton1";
            this.SimpleButton1.Size = new global::System.Drawing.Size(77, 28);
            this.SimpleButton1.TabIndex = 5;
            this.SimpleButton1.Text = "&OK";
            // 
            // SimpleButton2
            // 
            this.SimpleButton2.Location = new global::System.Drawing.Point(373, 126);
            this.SimpleButton2.Name = "SimpleButton2";
            this.SimpleButton2.Size = new global::System.Drawing.Size(76, 28);
            this.SimpleButton2.TabIndex = 6;
            this.SimpleButton2.Text = "&Cancel";
            // 
            // frmtermenal
            // 
            this.AutoScaleDimensions = new global::System.Drawing.SizeF(6.0F, 13.0F);
            this.AutoScaleMode = global::System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new global::System.Drawing.Size(456, 158);
            this.Controls.Add(this.SimpleButton2);
            this.Controls.Add(this.GroupControl1);
            this.Controls.Add(this.SimpleButton1);
            this.FormBorderStyle = global::System.Windows.Forms.FormBorderStyle.FixedToolWindow;
            this.Name = "frmtermenal";
            this.StartPosition = global::System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "::Terminal Management::";
            ((global::System.ComponentModel.ISupportInitialize)this.GroupControl1).EndInit();
            this.GroupControl1.ResumeLayout(false);
            this.GroupControl1.PerformLayout();
            ((global::System.ComponentModel.ISupportInitialize)this.txtname.Properties).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtNo.Properties).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)this.PanelControl1).EndInit();
            this.PanelControl1.ResumeLayout(false);
            this.PanelControl1.PerformLayout();
            ((global::System.ComponentModel.ISupportInitialize)this.ComboCom.Properties).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)this.Rdo1.Properties).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtIP.Properties).EndInit();
            ((global::System.ComponentModel.ISupportInitialize)this.txtID.Properties).EndInit();
            this.ResumeLayout(false);
        }

        private global::DevExpress.XtraEditors.GroupControl _GroupControl1;

        internal virtual global::DevExpress.XtraEditors.GroupControl GroupControl1
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _GroupControl1;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _GroupControl1 = value;
            }
        }

        private global::DevExpress.XtraEditors.RadioGroup _Rdo1;

        internal virtual global::DevExpress.XtraEditors.RadioGroup Rdo1
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _Rdo1;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = Rdo1_SelectedIndexChanged;
                if (_Rdo1 != null)
                {
                    _Rdo1.SelectedIndexChanged -= eventHandler;
                }

                _Rdo1 = value;
                if (_Rdo1 != null)
                {
                    _Rdo1.SelectedIndexChanged += eventHandler;
                }
            }
        }

        private global::DevExpress.XtraEditors.TextEdit _txtID;

        internal virtual global::DevExpress.XtraEditors.TextEdit txtID
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtID;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtID = value;
            }
        }

        private global::DevExpress.XtraEditors.LabelControl _LabelControl1;

        internal virtual global::DevExpress.XtraEditors.LabelControl LabelControl1
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LabelControl1;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControl1 = value;
            }
        }

        private global::DevExpress.XtraEditors.LabelControl _LabelControl2;

        internal virtual global::DevExpress.XtraEditors.LabelControl LabelControl2
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LabelControl2;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControl2 = value;
            }
        }

        private global::DevExpress.XtraEditors.TextEdit _txtIP;

        internal virtual global::DevExpress.XtraEditors.TextEdit txtIP
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtIP;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtIP = value;
            }
        }

        private global::DevExpress.XtraEditors.SimpleButton _SimpleButton1;

        internal virtual global::DevExpress.XtraEditors.SimpleButton SimpleButton1
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _SimpleButton1;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = SimpleButton1_Click;
                if (_SimpleButton1 != null)
                {
                    _SimpleButton1.Click -= eventHandler;
                }

                _SimpleButton1 = value;
                if (_SimpleButton1 != null)
                {
                    _SimpleButton1.Click += eventHandler;
                }
            }
        }

        private global::DevExpress.XtraEditors.LabelControl _LabelControl3;

        internal virtual global::DevExpress.XtraEditors.LabelControl LabelControl3
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LabelControl3;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControl3 = value;
            }
        }

        private global::DevExpress.XtraEditors.ComboBoxEdit _ComboCom;

        internal virtual global::DevExpress.XtraEditors.ComboBoxEdit ComboCom
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _ComboCom;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _ComboCom = value;
            }
        }

        private global::DevExpress.XtraEditors.TextEdit _txtname;

        internal virtual global::DevExpress.XtraEditors.TextEdit txtname
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtname;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtname = value;
            }
        }

        private global::DevExpress.XtraEditors.LabelControl _LabelControl5;

        internal virtual global::DevExpress.XtraEditors.LabelControl LabelControl5
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LabelControl5;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControl5 = value;
            }
        }

        private global::DevExpress.XtraEditors.TextEdit _txtNo;

        internal virtual global::DevExpress.XtraEditors.TextEdit txtNo
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _txtNo;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _txtNo = value;
            }
        }

        private global::DevExpress.XtraEditors.LabelControl _LabelControl4;

        internal virtual global::DevExpress.XtraEditors.LabelControl LabelControl4
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _LabelControl4;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _LabelControl4 = value;
            }
        }

        private global::DevExpress.XtraEditors.PanelControl _PanelControl1;

        internal virtual global::DevExpress.XtraEditors.PanelControl PanelControl1
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _PanelControl1;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                _PanelControl1 = value;
            }
        }

        private global::DevExpress.XtraEditors.SimpleButton _SimpleButton2;

        internal virtual global::DevExpress.XtraEditors.SimpleButton SimpleButton2
        {
            [global::System.Diagnostics.DebuggerNonUserCode()]
            get
            {
                return _SimpleButton2;
            }

            [global::System.Diagnostics.DebuggerNonUserCode()]
            [global::System.Runtime.CompilerServices.MethodImpl(global::System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                EventHandler eventHandler = SimpleButton2_Click;
                if (_SimpleButton2 != null)
                {
                    _SimpleButton2.Click -= eventHandler;
                }

                _SimpleButton2 = value;
                if (_SimpleButton2 != null)
                {
                    _SimpleButton2.Click += eventHandler;
                }
            }
        }

        public bool chkEdit;
        public string SNID;
        static System.Collections.Generic.List<WeakReference> __ENCList = new System.Collections.Generic.List<WeakReference>();
        private void XtraForm1_Load(object sender, EventArgs e)
        {
            if (chkEdit)
            {
                txtNo.Enabled = false;
            }
            else
            {
                txtNo.Enabled = true;
                Rdo1.SelectedIndex = 0;
                addComport();
                ComboCom.SelectedIndex = 0;
                ComboCom.Enabled = true;
                txtIP.Enabled = false;
                txtID.Text =Conversions.ToString( 0);
                string strSQL = "Select max(FPNumber) as Num from FPTermenal";
                DataSet ds = new DataSet();
                string tblName = "FPtermenal";
                OleDbDataAdapter DA = new OleDbDataAdapter(strSQL, modDatabase.sConnectionString);
                DA.Fill(ds, tblName);

                if (ds.Tables[tblName].Rows.Count <= 0)
                {
                    txtNo.Text =Conversions.ToString( 1);
                    txtID.Text = Conversions.ToString(1);
                    txtname.Text =Conversions.ToString( 1);
                }
                else
                {
                    foreach (DataRow DR in ds.Tables[tblName].Rows)
                    {
                        string maxNo = Conversions.ToString(DR[0] + "");
                        if (maxNo == "")
                            maxNo = Conversions.ToString(0);
                        txtNo.Text = (Conversions.ToLong(maxNo) + 1).ToString();
                        txtID.Text = (Conversions.ToLong(maxNo) + 1).ToString();
                        txtname.Text = (Conversions.ToLong(maxNo) + 1).ToString();
                    }
                }

            }

        }
        public void addComport()
        {
            ComboCom.Properties.Items.Clear();
            int i = 1;
            do
            {
                ComboCom.Properties.Items.Add("Com" + i);
                i++;
            }
            while (i <= 256);
        }
        private void SimpleButton1_Click(object sender, EventArgs e)
        {
            if (txtID.Text ==Conversions.ToString( "") | txtNo.Text ==Conversions.ToString( "") | txtname.Text ==Conversions.ToString( ""))
            {
                global::DevExpress.XtraEditors.XtraMessageBox.Show("The termenal infomation is not complete !", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                return;
            }


            string strSQL = "Select FPNumber,FPID from FPTermenal";
            DataSet ds = new DataSet();
            string tblName = "FPtermenal";
            OleDbDataAdapter DA = new OleDbDataAdapter(strSQL, modDatabase.sConnectionString);
            DA.Fill(ds, tblName);
            foreach (DataRow DR in ds.Tables[tblName].Rows)
            {
                if (Conversions.ToBoolean(Operators.AndObject(Operators.CompareObjectEqual(DR[0], txtNo.Text, false), !chkEdit)))
                {
                    txtNo.Focus();
                    global::DevExpress.XtraEditors.XtraMessageBox.Show("Alraedy have the Temenal number (No.)", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation); return;
                }
                if (Conversions.ToBoolean(Operators.AndObject(!(SNID == txtID.Text), Operators.CompareObjectEqual(DR[1], txtID.Text, false))))
                {
                    txtID.Focus();
                    global::DevExpress.XtraEditors.XtraMessageBox.Show("Alraedy have the Device ID (Unit S/N.)", "System promt", MessageBoxButtons.OK, MessageBoxIcon.Exclamation); return;

                }
            }
            object[] values;
            if (chkEdit)
            {
                strSQL = "Update FPTermenal set FPID = ?,NameFP = ?,LinkMod = ?,IP_Comp = ? where FPNumber = ?";
                if (Rdo1.SelectedIndex ==Conversions.ToInteger( 0))
                    values = new object[] { txtID.Text, txtname.Text, Rdo1.SelectedIndex, Conversions.ToString(ComboCom.SelectedIndex + 1), txtNo.Text };
                else
                    values = new object[] { txtID.Text, txtname.Text, Rdo1.SelectedIndex, txtIP.Text, txtNo.Text };
            }
            else
            {
                strSQL = "Insert into FPTermenal(FPNumber,FPID,NameFP,LinkMod,IP_Comp) values(?,?,?,?,?)";
                if (Rdo1.SelectedIndex ==Conversions.ToInteger( 0))
                    values = new object[] { txtNo.Text, txtID.Text, txtname.Text, Rdo1.SelectedIndex, Conversions.ToString(ComboCom.SelectedIndex + 1) };
                else
                    values = new object[] { txtNo.Text, txtID.Text, txtname.Text, Rdo1.SelectedIndex, txtIP.Text };

            }
            try
            {
                Creatable.Conn = new OleDbConnection(modDatabase.sConnectionString);
                Creatable.Conn.Open();
                Creatable.Comm = new OleDbCommand(strSQL, Creatable.Conn);
                foreach (object value in values)
                    Creatable.Comm.Parameters.AddWithValue("?", value);
                Creatable.Comm.ExecuteNonQuery();
                Creatable.Conn.Close();
            }
            catch (Exception ex)
            {
                Creatable.Conn.Close();
                global::DevExpress.XtraEditors.XtraMessageBox.Show(ex.Message, "", MessageBoxButtons.OK, MessageBoxIcon.Error); return;
            }

            Import_Time.My.MyProject.Forms.frmMain.Loadtermenal();
            Close();
        }
        private void Rdo1_SelectedIndexChanged(object sender, EventArgs e)
        {
            if (Rdo1.SelectedIndex ==Conversions.ToInteger( 0))
            {
                ComboCom.Enabled = true;
                txtIP.Enabled = false;
            }
            else
            {
                ComboCom.Enabled = false;
                txtIP.Enabled = true;
            }
        }

        private void SimpleButton2_Click(object sender, EventArgs e)
        {
            Close();
        }
    }
}
