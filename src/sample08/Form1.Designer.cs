namespace sample08
{
    partial class Form1
    {
        /// <summary>
        /// 必要なデザイナー変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナーで生成されたコード

        /// <summary>
        /// デザイナー サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディターで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            this.txtState = new System.Windows.Forms.TextBox();
            this.txtValue0 = new System.Windows.Forms.TextBox();
            this.txtValue1 = new System.Windows.Forms.TextBox();
            this.txtValue2 = new System.Windows.Forms.TextBox();
            this.txtValue3 = new System.Windows.Forms.TextBox();
            this.txtValue4 = new System.Windows.Forms.TextBox();
            this.txtValue5 = new System.Windows.Forms.TextBox();
            this.txtValue6 = new System.Windows.Forms.TextBox();
            this.txtValue7 = new System.Windows.Forms.TextBox();
            this.txtValue8 = new System.Windows.Forms.TextBox();
            this.txtValue9 = new System.Windows.Forms.TextBox();
            this.txtValue10 = new System.Windows.Forms.TextBox();
            this.txtValue11 = new System.Windows.Forms.TextBox();
            this.txtValue12 = new System.Windows.Forms.TextBox();
            this.txtValue13 = new System.Windows.Forms.TextBox();
            this.txtValue14 = new System.Windows.Forms.TextBox();
            this.txtValue15 = new System.Windows.Forms.TextBox();
            this.txtValue16 = new System.Windows.Forms.TextBox();
            this.txtValue17 = new System.Windows.Forms.TextBox();
            this.txtValue18 = new System.Windows.Forms.TextBox();
            this.txtValue19 = new System.Windows.Forms.TextBox();
            this.txtValue20 = new System.Windows.Forms.TextBox();
            this.txtValue21 = new System.Windows.Forms.TextBox();
            this.txtValue22 = new System.Windows.Forms.TextBox();
            this.txtValue23 = new System.Windows.Forms.TextBox();
            this.txtValue24 = new System.Windows.Forms.TextBox();
            this.txtValue25 = new System.Windows.Forms.TextBox();
            this.txtValue26 = new System.Windows.Forms.TextBox();
            this.txtValue27 = new System.Windows.Forms.TextBox();
            this.txtValue28 = new System.Windows.Forms.TextBox();
            this.txtValue29 = new System.Windows.Forms.TextBox();
            this.txtValue30 = new System.Windows.Forms.TextBox();
            this.txtValue31 = new System.Windows.Forms.TextBox();
            this.IPLink1 = new AxIPLINKLib5.AxIPLink();
            ((System.ComponentModel.ISupportInitialize)(this.IPLink1)).BeginInit();
            this.SuspendLayout();
            // 
            // txtState
            // 
            this.txtState.Location = new System.Drawing.Point(8, 8);
            this.txtState.Name = "txtState";
            this.txtState.Size = new System.Drawing.Size(73, 19);
            this.txtState.TabIndex = 0;
            this.txtState.Text = "State";
            // 
            // txtValue0
            // 
            this.txtValue0.Location = new System.Drawing.Point(96, 8);
            this.txtValue0.Name = "txtValue0";
            this.txtValue0.Size = new System.Drawing.Size(73, 19);
            this.txtValue0.TabIndex = 1;
            this.txtValue0.Text = "Value";
            // 
            // txtValue1
            // 
            this.txtValue1.Location = new System.Drawing.Point(96, 40);
            this.txtValue1.Name = "txtValue1";
            this.txtValue1.Size = new System.Drawing.Size(73, 19);
            this.txtValue1.TabIndex = 2;
            this.txtValue1.Text = "Value";
            // 
            // txtValue2
            // 
            this.txtValue2.Location = new System.Drawing.Point(96, 72);
            this.txtValue2.Name = "txtValue2";
            this.txtValue2.Size = new System.Drawing.Size(73, 19);
            this.txtValue2.TabIndex = 3;
            this.txtValue2.Text = "Value";
            // 
            // txtValue3
            // 
            this.txtValue3.Location = new System.Drawing.Point(96, 104);
            this.txtValue3.Name = "txtValue3";
            this.txtValue3.Size = new System.Drawing.Size(73, 19);
            this.txtValue3.TabIndex = 4;
            this.txtValue3.Text = "Value";
            // 
            // txtValue4
            // 
            this.txtValue4.Location = new System.Drawing.Point(96, 136);
            this.txtValue4.Name = "txtValue4";
            this.txtValue4.Size = new System.Drawing.Size(73, 19);
            this.txtValue4.TabIndex = 5;
            this.txtValue4.Text = "Value";
            // 
            // txtValue5
            // 
            this.txtValue5.Location = new System.Drawing.Point(96, 168);
            this.txtValue5.Name = "txtValue5";
            this.txtValue5.Size = new System.Drawing.Size(73, 19);
            this.txtValue5.TabIndex = 6;
            this.txtValue5.Text = "Value";
            // 
            // txtValue6
            // 
            this.txtValue6.Location = new System.Drawing.Point(96, 200);
            this.txtValue6.Name = "txtValue6";
            this.txtValue6.Size = new System.Drawing.Size(73, 19);
            this.txtValue6.TabIndex = 7;
            this.txtValue6.Text = "Value";
            // 
            // txtValue7
            // 
            this.txtValue7.Location = new System.Drawing.Point(96, 232);
            this.txtValue7.Name = "txtValue7";
            this.txtValue7.Size = new System.Drawing.Size(73, 19);
            this.txtValue7.TabIndex = 8;
            this.txtValue7.Text = "Value";
            // 
            // txtValue8
            // 
            this.txtValue8.Location = new System.Drawing.Point(176, 8);
            this.txtValue8.Name = "txtValue8";
            this.txtValue8.Size = new System.Drawing.Size(73, 19);
            this.txtValue8.TabIndex = 9;
            this.txtValue8.Text = "Value";
            // 
            // txtValue9
            // 
            this.txtValue9.Location = new System.Drawing.Point(176, 40);
            this.txtValue9.Name = "txtValue9";
            this.txtValue9.Size = new System.Drawing.Size(73, 19);
            this.txtValue9.TabIndex = 10;
            this.txtValue9.Text = "Value";
            // 
            // txtValue10
            // 
            this.txtValue10.Location = new System.Drawing.Point(176, 72);
            this.txtValue10.Name = "txtValue10";
            this.txtValue10.Size = new System.Drawing.Size(73, 19);
            this.txtValue10.TabIndex = 11;
            this.txtValue10.Text = "Value";
            // 
            // txtValue11
            // 
            this.txtValue11.Location = new System.Drawing.Point(176, 104);
            this.txtValue11.Name = "txtValue11";
            this.txtValue11.Size = new System.Drawing.Size(73, 19);
            this.txtValue11.TabIndex = 12;
            this.txtValue11.Text = "Value";
            // 
            // txtValue12
            // 
            this.txtValue12.Location = new System.Drawing.Point(176, 136);
            this.txtValue12.Name = "txtValue12";
            this.txtValue12.Size = new System.Drawing.Size(73, 19);
            this.txtValue12.TabIndex = 13;
            this.txtValue12.Text = "Value";
            // 
            // txtValue13
            // 
            this.txtValue13.Location = new System.Drawing.Point(176, 168);
            this.txtValue13.Name = "txtValue13";
            this.txtValue13.Size = new System.Drawing.Size(73, 19);
            this.txtValue13.TabIndex = 14;
            this.txtValue13.Text = "Value";
            // 
            // txtValue14
            // 
            this.txtValue14.Location = new System.Drawing.Point(176, 200);
            this.txtValue14.Name = "txtValue14";
            this.txtValue14.Size = new System.Drawing.Size(73, 19);
            this.txtValue14.TabIndex = 15;
            this.txtValue14.Text = "Value";
            // 
            // txtValue15
            // 
            this.txtValue15.Location = new System.Drawing.Point(176, 232);
            this.txtValue15.Name = "txtValue15";
            this.txtValue15.Size = new System.Drawing.Size(73, 19);
            this.txtValue15.TabIndex = 16;
            this.txtValue15.Text = "Value";
            // 
            // txtValue16
            // 
            this.txtValue16.Location = new System.Drawing.Point(256, 8);
            this.txtValue16.Name = "txtValue16";
            this.txtValue16.Size = new System.Drawing.Size(73, 19);
            this.txtValue16.TabIndex = 17;
            this.txtValue16.Text = "Value";
            // 
            // txtValue17
            // 
            this.txtValue17.Location = new System.Drawing.Point(256, 40);
            this.txtValue17.Name = "txtValue17";
            this.txtValue17.Size = new System.Drawing.Size(73, 19);
            this.txtValue17.TabIndex = 18;
            this.txtValue17.Text = "Value";
            // 
            // txtValue18
            // 
            this.txtValue18.Location = new System.Drawing.Point(256, 72);
            this.txtValue18.Name = "txtValue18";
            this.txtValue18.Size = new System.Drawing.Size(73, 19);
            this.txtValue18.TabIndex = 19;
            this.txtValue18.Text = "Value";
            // 
            // txtValue19
            // 
            this.txtValue19.Location = new System.Drawing.Point(256, 104);
            this.txtValue19.Name = "txtValue19";
            this.txtValue19.Size = new System.Drawing.Size(73, 19);
            this.txtValue19.TabIndex = 20;
            this.txtValue19.Text = "Value";
            // 
            // txtValue20
            // 
            this.txtValue20.Location = new System.Drawing.Point(256, 136);
            this.txtValue20.Name = "txtValue20";
            this.txtValue20.Size = new System.Drawing.Size(73, 19);
            this.txtValue20.TabIndex = 21;
            this.txtValue20.Text = "Value";
            // 
            // txtValue21
            // 
            this.txtValue21.Location = new System.Drawing.Point(256, 168);
            this.txtValue21.Name = "txtValue21";
            this.txtValue21.Size = new System.Drawing.Size(73, 19);
            this.txtValue21.TabIndex = 22;
            this.txtValue21.Text = "Value";
            // 
            // txtValue22
            // 
            this.txtValue22.Location = new System.Drawing.Point(256, 200);
            this.txtValue22.Name = "txtValue22";
            this.txtValue22.Size = new System.Drawing.Size(73, 19);
            this.txtValue22.TabIndex = 23;
            this.txtValue22.Text = "Value";
            // 
            // txtValue23
            // 
            this.txtValue23.Location = new System.Drawing.Point(256, 232);
            this.txtValue23.Name = "txtValue23";
            this.txtValue23.Size = new System.Drawing.Size(73, 19);
            this.txtValue23.TabIndex = 24;
            this.txtValue23.Text = "Value";
            // 
            // txtValue24
            // 
            this.txtValue24.Location = new System.Drawing.Point(336, 8);
            this.txtValue24.Name = "txtValue24";
            this.txtValue24.Size = new System.Drawing.Size(73, 19);
            this.txtValue24.TabIndex = 25;
            this.txtValue24.Text = "Value";
            // 
            // txtValue25
            // 
            this.txtValue25.Location = new System.Drawing.Point(336, 40);
            this.txtValue25.Name = "txtValue25";
            this.txtValue25.Size = new System.Drawing.Size(73, 19);
            this.txtValue25.TabIndex = 26;
            this.txtValue25.Text = "Value";
            // 
            // txtValue26
            // 
            this.txtValue26.Location = new System.Drawing.Point(336, 72);
            this.txtValue26.Name = "txtValue26";
            this.txtValue26.Size = new System.Drawing.Size(73, 19);
            this.txtValue26.TabIndex = 27;
            this.txtValue26.Text = "Value";
            // 
            // txtValue27
            // 
            this.txtValue27.Location = new System.Drawing.Point(336, 104);
            this.txtValue27.Name = "txtValue27";
            this.txtValue27.Size = new System.Drawing.Size(73, 19);
            this.txtValue27.TabIndex = 28;
            this.txtValue27.Text = "Value";
            // 
            // txtValue28
            // 
            this.txtValue28.Location = new System.Drawing.Point(336, 136);
            this.txtValue28.Name = "txtValue28";
            this.txtValue28.Size = new System.Drawing.Size(73, 19);
            this.txtValue28.TabIndex = 29;
            this.txtValue28.Text = "Value";
            // 
            // txtValue29
            // 
            this.txtValue29.Location = new System.Drawing.Point(336, 168);
            this.txtValue29.Name = "txtValue29";
            this.txtValue29.Size = new System.Drawing.Size(73, 19);
            this.txtValue29.TabIndex = 30;
            this.txtValue29.Text = "Value";
            // 
            // txtValue30
            // 
            this.txtValue30.Location = new System.Drawing.Point(336, 200);
            this.txtValue30.Name = "txtValue30";
            this.txtValue30.Size = new System.Drawing.Size(73, 19);
            this.txtValue30.TabIndex = 31;
            this.txtValue30.Text = "Value";
            // 
            // txtValue31
            // 
            this.txtValue31.Location = new System.Drawing.Point(336, 232);
            this.txtValue31.Name = "txtValue31";
            this.txtValue31.Size = new System.Drawing.Size(73, 19);
            this.txtValue31.TabIndex = 32;
            this.txtValue31.Text = "Value";
            // 
            // IPLink1
            // 
            this.IPLink1.Enabled = true;
            this.IPLink1.Location = new System.Drawing.Point(24, 48);
            this.IPLink1.Name = "IPLink1";
            this.IPLink1.OcxState = ((System.Windows.Forms.AxHost.State)(resources.GetObject("IPLink1.OcxState")));
            this.IPLink1.Size = new System.Drawing.Size(36, 36);
            this.IPLink1.TabIndex = 33;
            this.IPLink1.Visible = false;
            this.IPLink1.StateChanged += new AxIPLINKLib5._DClientIPLinkEvents_StateChangedEventHandler(this.IPLink1_StateChanged);
            this.IPLink1.ValueStateChanged += new AxIPLINKLib5._DClientIPLinkEvents_ValueStateChangedEventHandler(this.IPLink1_ValueStateChanged);
            // 
            // Form1
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(419, 264);
            this.Controls.Add(this.IPLink1);
            this.Controls.Add(this.txtValue31);
            this.Controls.Add(this.txtValue30);
            this.Controls.Add(this.txtValue29);
            this.Controls.Add(this.txtValue28);
            this.Controls.Add(this.txtValue27);
            this.Controls.Add(this.txtValue26);
            this.Controls.Add(this.txtValue25);
            this.Controls.Add(this.txtValue24);
            this.Controls.Add(this.txtValue23);
            this.Controls.Add(this.txtValue22);
            this.Controls.Add(this.txtValue21);
            this.Controls.Add(this.txtValue20);
            this.Controls.Add(this.txtValue19);
            this.Controls.Add(this.txtValue18);
            this.Controls.Add(this.txtValue17);
            this.Controls.Add(this.txtValue16);
            this.Controls.Add(this.txtValue15);
            this.Controls.Add(this.txtValue14);
            this.Controls.Add(this.txtValue13);
            this.Controls.Add(this.txtValue12);
            this.Controls.Add(this.txtValue11);
            this.Controls.Add(this.txtValue10);
            this.Controls.Add(this.txtValue9);
            this.Controls.Add(this.txtValue8);
            this.Controls.Add(this.txtValue7);
            this.Controls.Add(this.txtValue6);
            this.Controls.Add(this.txtValue5);
            this.Controls.Add(this.txtValue4);
            this.Controls.Add(this.txtValue3);
            this.Controls.Add(this.txtValue2);
            this.Controls.Add(this.txtValue1);
            this.Controls.Add(this.txtValue0);
            this.Controls.Add(this.txtState);
            this.Name = "Form1";
            this.Text = "Form1";
            this.Load += new System.EventHandler(this.Form1_Load);
            ((System.ComponentModel.ISupportInitialize)(this.IPLink1)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.TextBox txtState;
        private System.Windows.Forms.TextBox txtValue0;
        private System.Windows.Forms.TextBox txtValue1;
        private System.Windows.Forms.TextBox txtValue2;
        private System.Windows.Forms.TextBox txtValue3;
        private System.Windows.Forms.TextBox txtValue4;
        private System.Windows.Forms.TextBox txtValue5;
        private System.Windows.Forms.TextBox txtValue6;
        private System.Windows.Forms.TextBox txtValue7;
        private System.Windows.Forms.TextBox txtValue8;
        private System.Windows.Forms.TextBox txtValue9;
        private System.Windows.Forms.TextBox txtValue10;
        private System.Windows.Forms.TextBox txtValue11;
        private System.Windows.Forms.TextBox txtValue12;
        private System.Windows.Forms.TextBox txtValue13;
        private System.Windows.Forms.TextBox txtValue14;
        private System.Windows.Forms.TextBox txtValue15;
        private System.Windows.Forms.TextBox txtValue16;
        private System.Windows.Forms.TextBox txtValue17;
        private System.Windows.Forms.TextBox txtValue18;
        private System.Windows.Forms.TextBox txtValue19;
        private System.Windows.Forms.TextBox txtValue20;
        private System.Windows.Forms.TextBox txtValue21;
        private System.Windows.Forms.TextBox txtValue22;
        private System.Windows.Forms.TextBox txtValue23;
        private System.Windows.Forms.TextBox txtValue24;
        private System.Windows.Forms.TextBox txtValue25;
        private System.Windows.Forms.TextBox txtValue26;
        private System.Windows.Forms.TextBox txtValue27;
        private System.Windows.Forms.TextBox txtValue28;
        private System.Windows.Forms.TextBox txtValue29;
        private System.Windows.Forms.TextBox txtValue30;
        private System.Windows.Forms.TextBox txtValue31;
        private AxIPLINKLib5.AxIPLink IPLink1;
    }
}
