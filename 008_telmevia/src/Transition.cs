/*
 * Animates color changes on one shared 15 ms WinForms timer. Each RunColorTransition call
 * registers, or restarts, a TransitionContext under an id. Every tick moves each context one step
 * from its start toward its stop color and passes the result to the caller's setter. A context
 * ends after eight ticks or once its target control is disposed, and the timer stops when none
 * remain.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace telmevia
{
    public class Transition
    {
        /// <summary>
        /// Eight steps at 15 ms make a fade last about 120 ms.
        /// </summary>
        private const int TRANSITIONSTEPS = 8;
        private const int TRANSITIONSPEED = 15;
        private Timer _transitiontimer;
        /// <summary>
        /// Replacing the timer moves the Tick handler from the old instance to the new one;
        /// delegates on the same method and instance compare equal, so the removal finds the
        /// earlier subscription.
        /// </summary>
        private Timer transitiontimer
        {
            get
            {
                return _transitiontimer;
            }

            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set
            {
                var handler = new EventHandler(transitiontimer_Tick);
                if (_transitiontimer is object)
                {
                    _transitiontimer.Tick -= handler;
                }
                _transitiontimer = value;
                if (_transitiontimer is object)
                {
                    _transitiontimer.Tick += handler;
                }
            }
        }
        /// <summary>
        /// Active transitions by id; an id is removed once its context has no steps left.
        /// </summary>
        private Dictionary<long, TransitionContext> transitions;
        private long transitionid;
        public Transition()
        {
            transitions = new Dictionary<long, TransitionContext>();
            transitiontimer = new Timer() { Enabled = false, Interval = TRANSITIONSPEED };
        }
        /// <summary>
        /// Stops and disposes the timer; transitions still listed are not advanced afterwards.
        /// </summary>
        public void Close()
        {
            transitiontimer.Enabled = false;
            transitiontimer.Dispose();
        }
        public void RunColorTransition(ref long id, Control target, Color startcolor, Color stopcolor, Action<Color> setter)
        {
            bool newtransition = false;
            // An id of 0 asks for a new one, which is written back through ref so the caller's
            // later calls reuse and restart the same transition.
            if (id == 0L)
            {
                checked
                {
                    transitionid += 1L;
                }
                id = transitionid;
            }
            TransitionContext context = null;
            // A running id keeps its context and only gets new colors, so a fade started from its
            // current mid-way color continues smoothly.
            if (!transitions.TryGetValue(id, out context))
            {
                context = new TransitionContext();
                transitions.Add(id, context);
                // The timer is started only when the dictionary goes from empty to one entry; with
                // others present it is already running.
                if (transitions.Count == 1)
                {
                    newtransition = true;
                }
            }
            context.id = id;
            context.target = target;
            context.startcolor = startcolor;
            context.stopcolor = stopcolor;
            context.setter = setter;
            context.steps = TRANSITIONSTEPS;
            // Prepare resets position and step sizes, so a restarted transition always runs the
            // full eight steps again.
            context.Prepare();
            if (newtransition)
            {
                transitiontimer.Start();
            }
        }
        /// <summary>
        /// Removing an unknown id changes nothing, but the timer still stops if the dictionary is
        /// empty.
        /// </summary>
        public void CancelTransition(int id)
        {
            transitions.Remove(id);
            if (transitions.Count == 0)
            {
                transitiontimer.Enabled = false;
            }
        }
        private void transitiontimer_Tick(object sender, EventArgs e)
        {
            List<long> doneids = null;
            TransitionContext context;
            Color newcolor;
            foreach (var pair in transitions)
            {
                context = pair.Value;
                newcolor = context.NextStep();
                // A disposed target is not touched; forcing steps to 0 gets it removed this same
                // tick.
                if (!context.target.IsDisposed)
                {
                    context.setter(newcolor);
                }
                else
                {
                    context.steps = 0;
                }
                if (context.steps == 0)
                {
                    if (doneids is null)
                    {
                        doneids = new List<long>();
                    }
                    doneids.Add(context.id);
                }
            }
            // Finished ids are removed only after the loop, since a Dictionary cannot be changed
            // while it is being enumerated.
            doneids?.ForEach(id => { transitions.Remove(id); });
            if (transitions.Count == 0)
            {
                transitiontimer.Enabled = false;
            }
        }
        /// <summary>
        /// Holds one fade: the channel values as doubles so fractional steps add up, and the steps
        /// still to go.
        /// </summary>
        private class TransitionContext
        {
            public long id;
            public Control target;
            public Color startcolor;
            public Color stopcolor;
            public Action<Color> setter;
            public int steps;
            private double rvalue;
            private double gvalue;
            private double bvalue;
            private double rstep;
            private double gstep;
            private double bstep;
            private Color currentcolor;
            public void Prepare()
            {
                currentcolor = startcolor;
                rvalue = startcolor.R;
                gvalue = startcolor.G;
                bvalue = startcolor.B;
                // Per-tick change of each channel; red from 200 to 40 in 8 steps gives −20,
                // reaching 40 after the eighth tick.
                rstep = checked((double)(stopcolor.R - startcolor.R) / (double)steps);
                gstep = checked((double)(stopcolor.G - startcolor.G) / (double)steps);
                bstep = checked((double)(stopcolor.B - startcolor.B) / (double)steps);
            }
            public Color NextStep()
            {
                int newr, newg, newb;
                rvalue += rstep;
                gvalue += gstep;
                bvalue += bstep;
                checked
                {
                    newr = (int)Math.Round(rvalue);
                    newg = (int)Math.Round(gvalue);
                    newb = (int)Math.Round(bvalue);
                }
                // Rounding is clamped into 0–255 so Color.FromArgb never gets an out-of-range
                // channel.
                if (newr < 0)
                {
                    newr = 0;
                }
                else if (newr > 255)
                {
                    newr = 255;
                }
                if (newg < 0)
                {
                    newg = 0;
                }
                else if (newg > 255)
                {
                    newg = 255;
                }
                if (newb < 0)
                {
                    newb = 0;
                }
                else if (newb > 255)
                {
                    newb = 255;
                }
                // Built from three channels, so the result is always fully opaque whatever alpha
                // the start and stop colors had.
                currentcolor = Color.FromArgb(newr, newg, newb);
                checked
                {
                    steps -= 1;
                }
                return currentcolor;
            }
        }
    }
}
