/*
 * Prints "Hello World" through a static helper that also increments a shared static counter, while
 * Sum is a separate instance method adding two integers.
 */
using System;

namespace CsApp
{
    /// <summary>Entry point.</summary>
    public class Program
    {
        private static int count;

        public static void Main(string[] args)
        {
            Console.WriteLine(Greeting("World"));
        }

        #region Helpers
        static string Greeting(string name)
        {
            count++;
            return "Hello " + name;
        }
        #endregion

        /// <summary>
        /// Unless overflow checking is enabled, int.MaxValue + 1 wraps to int.MinValue.
        /// </summary>
        public int Sum(int a, int b)
        {
            // add them
            return a + b;
        }
    }
}
