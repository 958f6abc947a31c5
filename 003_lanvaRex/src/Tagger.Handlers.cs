namespace lanvaRex
{
    using System;
    using System.Windows.Forms;

    public partial class Tagger
    {
        // The form's own handlers, attached in the constructor; nothing in the form gives them work yet.
        private void Tagger_KeyDown(object sender, KeyEventArgs e)
        {
        }

        private void Tagger_KeyPress(object sender, KeyPressEventArgs e)
        {
        }

        private void Tagger_Load(object sender, EventArgs e)
        {
        }

        private void Tagger_FormClosing(object sender, FormClosingEventArgs e)
        {
        }
    }
}
