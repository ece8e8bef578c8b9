/*
 * Reads IVRProject.xml from the executable's directory into job, job type and play-file models by
 * XML serialization, then turns each job type name into an enum value. Read reports a missing file
 * through strLog and a false result, while a file that fails to deserialize throws instead.
 */
using System;
using System.Collections.Generic;

namespace AlbeRex
{
    public class clsSetting_TFXmlSetting
    {
        /// <summary>
        /// Root IVRProject element; each Job child element becomes one JobModel in jobList.
        /// </summary>
        [System.Xml.Serialization.XmlRoot("IVRProject")]
        public class IVRProjectXmlDoc
        {
            [System.Xml.Serialization.XmlElement("Job")]
            public List<JobModel> jobList { get; set; }

            public IVRProjectXmlDoc()
            {
                jobList = new List<JobModel>();
            }
        }
        public class JobModel
        {
            [System.Xml.Serialization.XmlAttribute("name")]
            public string Name;
            [System.Xml.Serialization.XmlElement("JobType")]
            public JobTypeModel JobType;

            public JobModel()
            {
                JobType = new JobTypeModel();
            }

            /// <summary>
            /// Maps JobType.Name to Type. Only the exact, case-sensitive name "OutgoingCall"
            /// matches, and anything else, including null, stays Non. It overwrites any Type value,
            /// so the name alone decides, and it must run after deserialization.
            /// </summary>
            public void Create()
            {
                JobType.Type = JobTypeModel.JobTypeEnum.Non;
                switch (JobType.Name)
                {
                    case "OutgoingCall":
                        JobType.Type = JobTypeModel.JobTypeEnum.OutgoingCall;
                        break;
                    default:
                        break;
                }
            }
        }
        public class JobTypeModel
        {
            [System.Xml.Serialization.XmlAttribute("name")]
            public string Name;
            [System.Xml.Serialization.XmlElement("PlayFile")]
            public PlayFileModel PlayFile;
            public enum JobTypeEnum
            {
                Non,
                OutgoingCall
            }
            public JobTypeEnum Type = JobTypeEnum.Non;

            public JobTypeModel()
            {
                PlayFile = new PlayFileModel();
            }

        }
        public class PlayFileModel
        {
            [System.Xml.Serialization.XmlAttribute("name")]
            public string Path;
        }

        /// <summary>
        /// Directory of the running assembly, with a trailing backslash added when missing so that
        /// a file name can be appended directly.
        /// </summary>
        static string GetTarget()
        {
            string strTarget = "";
            strTarget = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location);

            if (strTarget[strTarget.Length - 1] != '\\') strTarget += "\\";
            return strTarget;
        }
        /// <summary>
        /// Replaces ivrProject with the deserialized document and calls Create on every job. strLog
        /// is written only when the file is missing.
        /// </summary>
        public static bool Read(ref string strLog, ref IVRProjectXmlDoc ivrProject)
        {
            string strFullPath = GetTarget() + "IVRProject.xml";
            if (System.IO.File.Exists(strFullPath))
            {
                using (System.IO.StreamReader reader = new System.IO.StreamReader(strFullPath))
                {
                    System.Xml.Serialization.XmlSerializer serializer =
                        new System.Xml.Serialization.XmlSerializer(typeof(IVRProjectXmlDoc));
                    ivrProject = (IVRProjectXmlDoc)serializer.Deserialize(reader);
                    foreach (var job in ivrProject.jobList)
                    {
                        job.Create();
                    }
                }                
                return true;
            }
            else
            {
                strLog = "The Xml File is not Exist : " + strFullPath;
                return false;
            }            
        }

        
    }
}
