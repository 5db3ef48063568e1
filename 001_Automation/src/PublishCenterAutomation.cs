/*
 * Drives a COM automation server through late binding, holding one application object and at most
 * one task object at a time. Apart from the creation of the application, each public method acts
 * only when the object it needs is non-null, so calls made out of order do nothing rather than
 * throw. The expected order is to create the application, then a task, then add drawings and
 * rearrange, then close the task before exiting the application.
 */
using System;
using System.IO;

namespace Automation
{
    public class PublishCenterAutomation
    {
        private dynamic _PublishCenterApplication = null;
        private dynamic _PublishCenterTask = null;
        public PublishCenterAutomation()
        {
        }

        /// <summary>
        /// Calls the named method by reflection on the instance's runtime type, passing the
        /// arguments in order.
        /// </summary>
        private object InvokeMember(string method, object instance, object[] parameters)
        {
            Type oType = instance.GetType();
            return oType.InvokeMember(method, System.Reflection.BindingFlags.InvokeMethod, null, instance, parameters);
        }

        private object InvokeMember(string method, object instance)
        {
            Type oType = instance.GetType();
            return oType.InvokeMember(method, System.Reflection.BindingFlags.InvokeMethod, null, instance, new object[] { });
        }

        private object GetProperty(string propertyName, object instance)
        {
            Type oType = instance.GetType();
            return oType.InvokeMember(propertyName, System.Reflection.BindingFlags.GetProperty, null, instance, new object[] { });
        }

        private void SetProperty(string propertyName, object instance, object value)
        {
            Type oType = instance.GetType();
            oType.InvokeMember(propertyName, System.Reflection.BindingFlags.SetProperty, null, instance, new object[] { value });
        }


        public void CreatePublishCenterTask(object taskName)
        {
            // Before CreatePublishCenterApplication succeeds, this leaves any previous task
            // unchanged; the second argument to New is always 0.
            if (_PublishCenterApplication != null)
                _PublishCenterTask = _PublishCenterApplication.Tasks().New(taskName, 0);
        }

        public void AddDrawing(object fileName)
        {
            // Files that do not exist are skipped without error, and fileName must be non-null
            // because ToString runs before the task check.
            if (File.Exists(fileName.ToString()) && _PublishCenterTask != null)
            {
                _PublishCenterTask.AddDrawing(fileName);
            }
        }

        public void Rearrange()
        {
            if (_PublishCenterTask != null)
            {
                _PublishCenterTask.Rearrange();
            }
        }

        public void CreatePublishCenterApplication()
        {
            string message = "Failed to create PublishCenter application. Check whether PublishCenter installation is correct.";
            // A null type means the ProgID is not registered; the same message is thrown for that
            // case and for a null instance.
            Type type = Type.GetTypeFromProgID("PublishCenter.Application");
            if (type == null)
            {
                throw new Exception(message);
            }

            _PublishCenterApplication = Activator.CreateInstance(type);

            if (_PublishCenterApplication == null)
            {
                throw new Exception(message);
            }
        }

        public void ClosePublishCenterTask()
        {
            if (_PublishCenterTask != null)
            {
                _PublishCenterTask.Close();
                // Cleared so that later calls skip the closed task.
                _PublishCenterTask = null;
            }
        }

        public bool ClosePublishCenterApp()
        {
            // False means there was no application to exit; true means Exit was called and the
            // reference was dropped.
            bool bResult = false;
            if (_PublishCenterApplication != null)
            {
                _PublishCenterApplication.Exit();
                _PublishCenterApplication = null;

                bResult = true;
            }
            return bResult;
        }
    }

}
