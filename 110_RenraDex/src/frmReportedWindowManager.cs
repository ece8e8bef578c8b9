/*
 * Queues report packets and, on a UI timer, routes each one to a matching report window, creating
 * and showing a new window when none matches. AddWindow only enqueues; the timer tick drains the
 * queue on the UI thread and matches windows by subject name, index name, card jumper and index
 * value. Open windows are kept in a list and removed when they raise their close event. Closing
 * the manager closes every window still in the list.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Collections.Generic;
using LanriLio;
using System.Linq;
using System.Collections.Concurrent;
using ZALMERIO;

namespace RenraDex
{
    /// <summary>
    /// 위젯 윈도우들을 관리하는 메니저.
    /// </summary>
    public class frmReportedWindowManager : Form
    {
        #region 선언부
        #region UI 객체
        /// <summary>
        /// Ticks every 10 ms on the UI thread to drain m_listPacket.
        /// </summary>
        private System.Windows.Forms.Timer timerManagePacketList;
        #endregion
        #region 작업 객체 선언
        /// <summary>
        /// 열린 모든 위젯 리스트.
        /// </summary>
        List<frmReportedWindow> m_listReportedWindow = new List<frmReportedWindow>();
        /// <summary>
        /// 리포팅 패킷 관리 리스트.
        /// </summary>
        ConcurrentQueue<CPacket> m_listPacket = new ConcurrentQueue<CPacket>();
        #endregion
        #endregion Of

        #region 생성자/소멸자
        /// <summary>
        /// 위젯 윈도우들을 관리하는 메니저
        /// </summary>
        public frmReportedWindowManager()
        {
            InitializeComponent();
        }
        #endregion Of 생성자/소멸자

        #region 멤버 함수
        public void AddWindow(string strServer, CMsgPacket p)
        {
            // Only enqueues. ConcurrentQueue lets callers add packets from other threads, and
            // window work waits for the timer tick.
            m_listPacket.Enqueue(new CPacket(strServer, p));
        }
        private void F_m_eventClose(frmReportedWindow sender)
        {
            // Subscribed to each window's m_eventClose at creation, so a closed window no longer
            // matches later packets.
            m_listReportedWindow.Remove(sender);
        }
        #endregion Of 멤버 함수

        #region 이벤트
        private void timerManagePacketList_Tick(object sender, EventArgs e)
        {
            // Stops the timer while the queue is drained and restarts it afterwards, so no new
            // tick starts mid-loop.
            timerManagePacketList.Enabled = false;
            while (m_listPacket.Count > 0)
            {
                CPacket p;
                m_listPacket.TryDequeue(out p);
                // All four fields must be equal. For example, the same subject with a different
                // m_iIndexValue opens a second window.
                frmReportedWindow win = m_listReportedWindow.FirstOrDefault(
                    d => d.m_packet.m_Subject.Name == p.m_Packet.m_Subject.Name &&
                        d.m_packet.m_Subject.Index.Name == p.m_Packet.m_Subject.Index.Name &&
                        d.m_packet.m_iCardJumper == p.m_Packet.m_iCardJumper &&
                        d.m_packet.m_iIndexValue == p.m_Packet.m_iIndexValue);
                if (win == null)
                {
                    win = new frmReportedWindow(p.m_strServer, p.m_Packet);
                    win.m_eventClose += F_m_eventClose;
                    win.Show();
                    m_listReportedWindow.Add(win);
                    // A new window gets the packet in its constructor and again through
                    // UpdateWindow.
                    win.UpdateWindow(p.m_Packet);
                }
                else
                {
                    win.UpdateWindow(p.m_Packet);
                }
            }
            timerManagePacketList.Enabled = true;
        }
        private void frmReportedWindowManager_FormClosing(object sender, FormClosingEventArgs e)
        {
            // Goes backwards because Close raises m_eventClose, which removes that window from the
            // list during the loop.
            for (int i = m_listReportedWindow.Count() - 1; i >= 0; i--)
            {
                m_listReportedWindow[i].Close();
            }
        }
        #endregion Of 이벤트

        #region Designer 생성 코드
        /// <summary>
        /// 필요한 디자이너 변수입니다.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        #region 패킷 정의
        public class CPacket
        {
            public string m_strServer;
            public CMsgPacket m_Packet;
            public CPacket(string strServer, CMsgPacket p)
            {
                m_strServer = strServer;
                // Wraps the given packet in a new CMsgPacket with both project types set to ALL.
                m_Packet = new CMsgPacket(null, CMsgPacket.eTypeProject.ALL, CMsgPacket.eTypeProject.ALL, p);
            }
        }
        #endregion Of 패킷 정의
        /// <summary>
        /// 사용 중인 모든 리소스를 정리합니다.
        /// </summary>
        /// <param name="disposing">관리되는 리소스를 삭제해야 하면 true이고, 그렇지 않으면 false입니다.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// 디자이너 지원에 필요한 메서드입니다. 
        /// 이 메서드의 내용을 코드 편집기로 수정하지 마세요.
        /// </summary>
        void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.timerManagePacketList = new System.Windows.Forms.Timer(this.components);
            this.SuspendLayout();
            // 
            // timerManagePacketList
            // 
            this.timerManagePacketList.Enabled = true;
            this.timerManagePacketList.Interval = 10;
            this.timerManagePacketList.Tick += new System.EventHandler(this.timerManagePacketList_Tick);
            // 
            // frmReportedWindowManager
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(225, 249);
            this.Name = "frmReportedWindowManager";
            this.ShowInTaskbar = false;
            this.Text = "frmReportedWindowManager";
            this.TopMost = true;
            this.WindowState = System.Windows.Forms.FormWindowState.Minimized;
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmReportedWindowManager_FormClosing);
            this.ResumeLayout(false);

        }

        #endregion
        #endregion Of Designer 생성 코드
    }
}
