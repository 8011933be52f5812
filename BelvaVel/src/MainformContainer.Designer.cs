namespace BelvaVel
{
    partial class MainformContainer
    {
        private System.ComponentModel.IContainer components = null;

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
            this.SuspendLayout();
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(1349, 920);
            this.Name = "MainformContainer";
            this.Text = "Lorvimex";
            this.Load += new System.EventHandler(this.Mainform_Load);
            this.ResumeLayout(false);
        }
    }
}
