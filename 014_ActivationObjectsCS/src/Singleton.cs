/*
 * Exposes one string by reference through MarshalByRefObject, seeded with fixed text, tracing
 * construction and each get or set.
 */
using System;
using System.Diagnostics;

namespace ActivationObjectsCS
{
   public class Singleton : MarshalByRefObject
   {
      private String MyInternalString;

      public Singleton() 
      {
         MyInternalString = "Initial state of singleton object";
         Trace.WriteLine(this.ToString() + ":ctor");
      }

      public String MyString 
      {
       get 
       {
        Trace.WriteLine(this.ToString() + ":getMyString");
        return MyInternalString;
       }

       set 
       {
        Trace.WriteLine(this.ToString() + ":setMyString");
        // A later get sees this value only if the same instance serves it.
        MyInternalString = value;
       }
      }
   }
}
