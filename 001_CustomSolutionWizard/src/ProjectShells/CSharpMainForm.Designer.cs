namespace CSharpShell
{
    partial class MainForm
    {
        System.Windows.Forms.Button trainButton;
        System.Windows.Forms.Button testButton;
        System.Windows.Forms.TextBox outputBox;

        void InitializeComponent()
        {
            trainButton = new System.Windows.Forms.Button();
            testButton = new System.Windows.Forms.Button();
            outputBox = new System.Windows.Forms.TextBox();
            SuspendLayout();
            trainButton.Location = new System.Drawing.Point(12, 12);
            trainButton.Size = new System.Drawing.Size(90, 25);
            trainButton.Text = "Train";
            trainButton.Click += trainButton_Click;
            testButton.Location = new System.Drawing.Point(108, 12);
            testButton.Size = new System.Drawing.Size(90, 25);
            testButton.Text = "Test";
            testButton.Click += testButton_Click;
            outputBox.Location = new System.Drawing.Point(12, 45);
            outputBox.Multiline = true;
            outputBox.ReadOnly = true;
            outputBox.ScrollBars = System.Windows.Forms.ScrollBars.Both;
            outputBox.Size = new System.Drawing.Size(360, 200);
            ClientSize = new System.Drawing.Size(384, 257);
            Controls.Add(trainButton);
            Controls.Add(testButton);
            Controls.Add(outputBox);
            Text = GlobalConstants.BreadboardName;
            FormClosed += MainForm_FormClosed;
            ResumeLayout(false);
            PerformLayout();
        }
    }
}
