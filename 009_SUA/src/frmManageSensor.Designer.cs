using System;
using System.Windows.Forms;
using System.Drawing;

namespace SUA
{
    public partial class frmManageSensor : Form
    {
        private const string MSG_ERROR_START = "Error - ";
        private const string MSG_NO_SENSOR_CONNECTED = "No sensor connected";

        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmManageSensor));
            this.lstLB_SensorList = new System.Windows.Forms.ListBox();
            this.btnBlinkLED = new System.Windows.Forms.Button();
            this.btnRefreshList = new System.Windows.Forms.Button();
            this.lblListHeader = new System.Windows.Forms.Label();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.lblFromAddress = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.btnChangeAddr = new System.Windows.Forms.Button();
            this.udNewAddress = new System.Windows.Forms.NumericUpDown();
            this.toolTip = new System.Windows.Forms.ToolTip(this.components);
            this.groupBox1.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.udNewAddress)).BeginInit();
            this.SuspendLayout();
            // 
            // lstLB_SensorList
            // 
            this.lstLB_SensorList.Font = new System.Drawing.Font("Courier New", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lstLB_SensorList.FormattingEnabled = true;
            this.lstLB_SensorList.IntegralHeight = false;
            this.lstLB_SensorList.ItemHeight = 16;
            this.lstLB_SensorList.Location = new System.Drawing.Point(12, 32);
            this.lstLB_SensorList.Name = "lstLB_SensorList";
            this.lstLB_SensorList.Size = new System.Drawing.Size(158, 180);
            this.lstLB_SensorList.TabIndex = 0;
            this.toolTip.SetToolTip(this.lstLB_SensorList, "List of sensors...index, address  and serial number");
            this.lstLB_SensorList.SelectedIndexChanged += new System.EventHandler(this.lstLB_SensorList_SelectedIndexChanged);
            // 
            // btnBlinkLED
            // 
            this.btnBlinkLED.Location = new System.Drawing.Point(211, 146);
            this.btnBlinkLED.Name = "btnBlinkLED";
            this.btnBlinkLED.Size = new System.Drawing.Size(75, 23);
            this.btnBlinkLED.TabIndex = 3;
            this.btnBlinkLED.Text = "ID Sensor";
            this.toolTip.SetToolTip(this.btnBlinkLED, "Causes the selected sensor\'s green LED to blink");
            this.btnBlinkLED.UseVisualStyleBackColor = true;
            this.btnBlinkLED.Click += new System.EventHandler(this.btnBlinkLED_Click);
            // 
            // btnRefreshList
            // 
            this.btnRefreshList.Location = new System.Drawing.Point(211, 175);
            this.btnRefreshList.Name = "btnRefreshList";
            this.btnRefreshList.Size = new System.Drawing.Size(75, 23);
            this.btnRefreshList.TabIndex = 4;
            this.btnRefreshList.Text = "Refresh List";
            this.toolTip.SetToolTip(this.btnRefreshList, "Causes the list of sensors to be refreshed. Most useful after connecting or disco" +
        "nnecting sensors.");
            this.btnRefreshList.UseVisualStyleBackColor = true;
            this.btnRefreshList.Click += new System.EventHandler(this.btnRefreshList_Click);
            // 
            // lblListHeader
            // 
            this.lblListHeader.Font = new System.Drawing.Font("Courier New", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblListHeader.Location = new System.Drawing.Point(12, 6);
            this.lblListHeader.Name = "lblListHeader";
            this.lblListHeader.Size = new System.Drawing.Size(158, 23);
            this.lblListHeader.TabIndex = 5;
            this.lblListHeader.Text = "Idx   Addr    SN";
            this.lblListHeader.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.lblFromAddress);
            this.groupBox1.Controls.Add(this.label2);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Controls.Add(this.btnChangeAddr);
            this.groupBox1.Controls.Add(this.udNewAddress);
            this.groupBox1.Location = new System.Drawing.Point(179, 32);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(135, 108);
            this.groupBox1.TabIndex = 7;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Change Address";
            // 
            // lblFromAddress
            // 
            this.lblFromAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFromAddress.Font = new System.Drawing.Font("Courier New", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFromAddress.Location = new System.Drawing.Point(77, 22);
            this.lblFromAddress.Name = "lblFromAddress";
            this.lblFromAddress.Size = new System.Drawing.Size(46, 20);
            this.lblFromAddress.TabIndex = 8;
            this.lblFromAddress.Text = "-";
            this.lblFromAddress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.toolTip.SetToolTip(this.lblFromAddress, "Address of the selected sensor");
            // 
            // label2
            // 
            this.label2.Location = new System.Drawing.Point(14, 26);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(58, 13);
            this.label2.TabIndex = 7;
            this.label2.Text = "Curr Addr:";
            this.label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // label1
            // 
            this.label1.Location = new System.Drawing.Point(14, 51);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(58, 13);
            this.label1.TabIndex = 5;
            this.label1.Text = "New Addr:";
            this.label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // btnChangeAddr
            // 
            this.btnChangeAddr.Location = new System.Drawing.Point(32, 73);
            this.btnChangeAddr.Name = "btnChangeAddr";
            this.btnChangeAddr.Size = new System.Drawing.Size(75, 23);
            this.btnChangeAddr.TabIndex = 4;
            this.btnChangeAddr.Text = "Set Addr";
            this.toolTip.SetToolTip(this.btnChangeAddr, "Changes the selected sensor address from Curr Addr to New Addr");
            this.btnChangeAddr.UseVisualStyleBackColor = true;
            this.btnChangeAddr.Click += new System.EventHandler(this.btnChangeAddr_Click);
            // 
            // udNewAddress
            // 
            this.udNewAddress.Location = new System.Drawing.Point(77, 47);
            this.udNewAddress.Maximum = new decimal(new int[] {
            255,
            0,
            0,
            0});
            this.udNewAddress.Minimum = new decimal(new int[] {
            1,
            0,
            0,
            0});
            this.udNewAddress.Name = "udNewAddress";
            this.udNewAddress.Size = new System.Drawing.Size(46, 20);
            this.udNewAddress.TabIndex = 3;
            this.udNewAddress.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
            this.toolTip.SetToolTip(this.udNewAddress, "Selected sensor\'s new address (1<=Address<=255) when \"Change\" is clicked.");
            this.udNewAddress.Value = new decimal(new int[] {
            1,
            0,
            0,
            0});
            // 
            // frmManageSensor
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(341, 224);
            this.Controls.Add(this.groupBox1);
            this.Controls.Add(this.lblListHeader);
            this.Controls.Add(this.btnRefreshList);
            this.Controls.Add(this.btnBlinkLED);
            this.Controls.Add(this.lstLB_SensorList);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmManageSensor";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "Sensor Manager";
            this.Load += new System.EventHandler(this.frmManageSensor_Load);
            this.groupBox1.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.udNewAddress)).EndInit();
            this.ResumeLayout(false);

        }

        #endregion

        private System.Windows.Forms.ListBox lstLB_SensorList;
        private System.Windows.Forms.Button btnBlinkLED;
        private System.Windows.Forms.Button btnRefreshList;
        private System.Windows.Forms.Label lblListHeader;
        private System.Windows.Forms.GroupBox groupBox1;
        private System.Windows.Forms.Button btnChangeAddr;
        private System.Windows.Forms.NumericUpDown udNewAddress;
        private System.Windows.Forms.Label lblFromAddress;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ToolTip toolTip;

        private LB_API2_Declarations.SDByte[] sensDesc;

    }
}
