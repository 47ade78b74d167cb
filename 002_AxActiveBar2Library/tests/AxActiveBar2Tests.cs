// A host form with an AxActiveBar2 (jobs 93/94). Under Mono the wrapper reaches the stand-in in stubs/ActiveBar2.
using System.Windows.Forms;
using ActiveBar2Library;
using AxActiveBar2Library;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace AxActiveBar2Library.Tests
{
    public class AxActiveBar2Tests
    {
        /// <summary>
        /// Adds the bar to the form and shows the form before returning. Showing the form creates
        /// the control's handle, so each test works with a bar that is on a shown form.
        /// </summary>
        private static AxActiveBar2 PlaceOnForm(Form form)
        {
            AxActiveBar2 bar = new AxActiveBar2();
            form.Controls.Add(bar);
            form.Show();
            return bar;
        }

        [Fact]
        public void ClickOnAToolAddedThroughTheWrapperRaisesToolClickWithThatTool()
        {
            using (Form form = new Form())
            {
                AxActiveBar2 bar = PlaceOnForm(form);
                // The band name "Principal" is what Bands.Item can later find it by. The tool gets
                // ID 1, and its name also becomes its caption.
                Tool tool = bar.Bands.Add("Principal").Tools.Add(1, "Guardar");
                Tool clicked = null;
                bar.ToolClick += (sender, e) => clicked = e.tool;

                ((ToolStandIn)tool).PerformClick();

                // The handler gets the very Tool object the click came from, not a copy. A new
                // tool is enabled and visible, so the click goes through; otherwise clicked would
                // stay null.
                Assert.Same(tool, clicked);
            }
        }

        [Fact]
        public void QueryUnloadHandlerSendsItsCancelBackToTheControl()
        {
            using (Form form = new Form())
            {
                AxActiveBar2 bar = PlaceOnForm(form);
                bar.Bands.Add("Principal");
                // The handler captures this local, so setting it to 0 later changes what the next
                // QueryUnload answers.
                short cancel = 1;
                bar.QueryUnload += (sender, e) => e.cancel = cancel;
                // The cast reaches the control behind the wrapper, which is the only object that
                // can start an unload.
                ActiveBar2StandIn control = ((BandsStandIn)bar.Bands).Bar;

                // A nonzero cancel from the handler makes Unload return false and keep the one
                // band. A zero cancel lets Unload succeed.
                Assert.False(control.Unload());
                Assert.Equal(1, bar.Bands.Count());
                cancel = 0;
                Assert.True(control.Unload());
            }
        }

        [Fact]
        public void ToolKeyPressHandlerChangeGoesBackToTheControl()
        {
            using (Form form = new Form())
            {
                AxActiveBar2 bar = PlaceOnForm(form);
                bar.ToolKeyPress += (sender, e) => e.keyascii = 0;
                int keyascii = 'a';

                // The multicaster passes keyascii by ref to the handler. With the value 'a' (97)
                // going in, the handler's e.keyascii = 0 has to come back out as 0 through the ref
                // argument.
                new AxActiveBar2EventMulticaster(bar).ToolKeyPress(null, ref keyascii);

                Assert.Equal(0, keyascii);
            }
        }
    }
}
